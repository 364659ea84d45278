''' <summary>
''' Ranks the five built-in ACT roles in a fixed order, with Administrator at position 0 down to
''' Browse at position 4. Roles can be looked up and compared by object, name, Guid or position.
''' Every lookup walks the private roleList array, which is filled only when an ActApplication is
''' supplied. A lower position means more rights, so comparisons are differences of positions, and
''' getRoleNameList slices the same ordered array into lists of names.
''' </summary>
Public Class clRoles

    Public m_ACTApp As Act.UI.ActApplication
    Public m_ACTFramework As Act.Framework.ActFramework

    ''' <summary>
    ''' Positions follow enmRoles, and reordering this array changes every index, comparison and
    ''' name slice in this class.
    ''' </summary>
    Private roleList() As Act.Framework.Roles.Role

    Public Enum enmRoles As Integer
        Administrator = 0
        Manager = 1
        Standard = 2
        Restricted = 3
        Browse = 4
    End Enum

    Private Sub initRoleList()
        roleList = New Act.Framework.Roles.Role() {m_ACTFramework.Roles.Role_Administrator, m_ACTFramework.Roles.Role_Manager, m_ACTFramework.Roles.Role_Standard, m_ACTFramework.Roles.Role_Restricted, m_ACTFramework.Roles.Role_Browse}
    End Sub

    ''' <summary>
    ''' Leaves roleList unset, so init must run before any lookup or comparison, since they all read
    ''' roleList.Length.
    ''' </summary>
    Public Sub New()
        m_ACTApp = Nothing
        m_ACTFramework = Nothing
    End Sub

    Public Sub New(ByVal ACTApp As Act.UI.ActApplication)
        m_ACTApp = ACTApp
        m_ACTFramework = m_ACTApp.ActFramework

        initRoleList()
    End Sub

    Public Sub init(ByVal ACTApp As Act.UI.ActApplication)
        m_ACTApp = ACTApp
        m_ACTFramework = m_ACTApp.ActFramework
        initRoleList()
    End Sub

    ''' <summary>
    ''' The Role and Guid overloads fall out of the loop and return 0, the Administrator
    ''' index, when nothing matches; the name overload returns the Browse index.
    ''' </summary>
    Public Function getRoleIndex(ByVal role As Act.Framework.Roles.Role) As Integer
        Dim i As Integer
        For i = 0 To roleList.Length - 1
            ' Matches by reference with Is, so only the Role objects taken from the framework are
            ' found, and a separate Role object describing the same role is not matched.
            If role Is roleList(i) Then Return i
        Next
    End Function

    Public Function getRoleIndex(ByVal roleName As String) As Integer
        Dim i As Integer
        For i = 0 To roleList.Length - 1
            If roleName = roleList(i).Name Then Return i
        Next
        Return roleList.Length - 1
    End Function

    Public Function getRoleIndex(ByVal roleGuid As System.Guid) As Integer
        Dim i As Integer
        For i = 0 To roleList.Length - 1
            If roleGuid.Equals(roleList(i).RoleID) Then Return i
        Next
    End Function

    Public Function getRole(ByVal roleName As String) As Act.Framework.Roles.Role
        Dim i As Integer
        For i = 0 To roleList.Length - 1
            If roleName = roleList(i).Name Then Return roleList(i)
        Next
        ' Unmatched names fall back to Standard here, unlike getRoleIndex(String), which falls
        ' back to the Browse position.
        Return m_ACTFramework.Roles.Role_Standard
    End Function

    ''' <summary>
    ''' Returns Nothing when no RoleID matches, because the loop ends without a Return.
    ''' </summary>
    Public Function getRole(ByVal guid As System.Guid) As Act.Framework.Roles.Role
        Dim i As Integer
        For i = 0 To roleList.Length - 1
            If guid.Equals(roleList(i).RoleID) Then Return roleList(i)
        Next
    End Function

    Public Function getRole(ByVal Index As Integer) As Act.Framework.Roles.Role
        ' For example, Index 2 returns Standard from the array, while -1 or 5 fall outside 0..4
        ' and also return Standard.
        If 0 <= Index And Index <= roleList.Length - 1 Then Return roleList(Index)
        Return m_ACTFramework.Roles.Role_Standard
    End Function

    Public Function getRole(ByVal Index As enmRoles) As Act.Framework.Roles.Role
        If 0 <= Index And Index <= roleList.Length - 1 Then Return roleList(Index)
        Return m_ACTFramework.Roles.Role_Standard
    End Function

    Public Function getCurrentRole() As Act.Framework.Roles.Role
        Return m_ACTFramework.CurrentUser.Role
    End Function

    ''' <summary>
    ''' The result is positive when role1 outranks role2: Administrator against Restricted gives 3 -
    ''' 0 = 3, the reverse gives -3, and equal roles give 0.
    ''' </summary>
    Public Function compareRoles(ByVal role1 As Act.Framework.Roles.Role, ByVal role2 As Act.Framework.Roles.Role) As Integer
        Return getRoleIndex(role2) - getRoleIndex(role1)
    End Function

    Public Function compareRoles(ByVal roleName1 As String, ByVal roleName2 As String) As Integer
        Return getRoleIndex(roleName2) - getRoleIndex(roleName1)
    End Function

    Public Function compareRoles(ByVal roleGuid1 As System.Guid, ByVal roleGuid2 As System.Guid) As Integer
        Return getRoleIndex(roleGuid2) - getRoleIndex(roleGuid1)
    End Function

    Public Function getRoleNameList() As String()
        Dim ret(roleList.Length - 1) As String
        Dim i As Integer
        For i = 0 To ret.Length - 1
            ret(i) = roleList(i).Name
        Next
        Return ret
    End Function

    Public Function getRoleNameList(ByVal maxRole As Act.Framework.Roles.Role) As String()
        ' Names run from maxRole down to Browse, so Manager at position 1 gives 5 - 1 = 4 names,
        ' Manager through Browse.
        Dim start As Integer = getRoleIndex(maxRole)
        Dim i As Integer
        Dim ret(roleList.Length - 1 - start) As String
        For i = 0 To ret.Length - 1
            ret(i) = roleList(i + start).Name
        Next
        Return ret
    End Function

    Public Function getRoleNameList(ByVal maxRole As Act.Framework.Roles.Role, ByVal minRole As Act.Framework.Roles.Role) As String()
        Dim start As Integer = getRoleIndex(maxRole)
        Dim i As Integer
        Dim ende As Integer = getRoleIndex(minRole)

        ' Both ends are inclusive, so Manager to Restricted gives 3 - 1 + 1 = 3 names, and maxRole
        ' must not rank below minRole.
        Dim ret(ende - start) As String
        For i = 0 To ret.Length - 1
            ret(i) = roleList(i + start).Name
        Next
        Return ret
    End Function

    ''' <summary>
    ''' Roles are matched by Name, and a name with no match counts as Browse. For
    ''' example, a Manager needing Standard gives 2 - 1 = 1, so the result is True.
    ''' </summary>
    Public Function checkRole(ByVal neededRole As Act.Framework.Roles.Role) As Boolean
        If Me.compareRoles(m_ACTFramework.CurrentUser.Role.Name, neededRole.Name) >= 0 Then Return True
        Return False
    End Function

End Class
