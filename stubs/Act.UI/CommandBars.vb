' Stand-in for the ACT! SDK (Act.UI.Core command bars, Act.Shared.Windows.Forms.MenuImage): the menu tree
' of the ACT! window, addressed by URNs; the window builds its menu bar from it.

Namespace Act.UI.Core
    ''' <summary>An entry of the menu tree (a menu or a menu item).</summary>
    Public Class CommandBarControl
        Public Enum ItemDisplayStyle
            TEXT = 0
            IMAGE_AND_TEXT = 1
        End Enum

        Friend ReadOnly SubItems As New List(Of CommandBarControl)
        Friend ParentControl As CommandBarControl
        Friend Owner As CommandBarCollection
        Private ReadOnly m_URN As String
        Private m_Text As String
        Private m_ToolTip As String
        Private m_Icon As Icon
        Private m_DisplayStyle As ItemDisplayStyle = ItemDisplayStyle.IMAGE_AND_TEXT
        Private m_HasSeparator As Boolean
        Private m_Shortcut As Keys() = New Keys() {}
        Private m_Enabled As Boolean = True

        Public Sub New(ByVal text As String, ByVal urn As String)
            m_Text = text
            m_URN = urn
        End Sub

        Public ReadOnly Property URN() As String
            Get
                Return m_URN
            End Get
        End Property

        Public Property Text() As String
            Get
                Return m_Text
            End Get
            Set(ByVal value As String)
                m_Text = value
                Changed()
            End Set
        End Property

        Public Property ToolTip() As String
            Get
                Return m_ToolTip
            End Get
            Set(ByVal value As String)
                m_ToolTip = value
                Changed()
            End Set
        End Property

        Public Property Icon() As Icon
            Get
                Return m_Icon
            End Get
            Set(ByVal value As Icon)
                m_Icon = value
                Changed()
            End Set
        End Property

        Public Property DisplayStyle() As ItemDisplayStyle
            Get
                Return m_DisplayStyle
            End Get
            Set(ByVal value As ItemDisplayStyle)
                m_DisplayStyle = value
                Changed()
            End Set
        End Property

        ''' <summary>A separator line is drawn above the entry.</summary>
        Public Property HasSeparator() As Boolean
            Get
                Return m_HasSeparator
            End Get
            Set(ByVal value As Boolean)
                m_HasSeparator = value
                Changed()
            End Set
        End Property

        ''' <summary>The shortcut keys (the first valid combination is used).</summary>
        Public Property ShortcutKeys() As Keys()
            Get
                Return m_Shortcut
            End Get
            Set(ByVal value As Keys())
                m_Shortcut = If(value, New Keys() {})
                Changed()
            End Set
        End Property

        Public Property Enabled() As Boolean
            Get
                Return m_Enabled
            End Get
            Set(ByVal value As Boolean)
                m_Enabled = value
                Changed()
            End Set
        End Property

        Public ReadOnly Property Parent() As CommandBarControl
            Get
                Return ParentControl
            End Get
        End Property

        Public Function GetSubItems() As CommandBarControl()
            Return SubItems.ToArray
        End Function

        Public Sub AddSubItem(ByVal control As CommandBarControl)
            AddSubItem(control, SubItems.Count)
        End Sub

        ''' <summary>Inserts the entry at that position (past the end: appended).</summary>
        Public Sub AddSubItem(ByVal control As CommandBarControl, ByVal index As Integer)
            If index < 0 OrElse index > SubItems.Count Then index = SubItems.Count
            control.ParentControl = Me
            SubItems.Insert(index, control)
            control.SetOwner(Owner)
            Changed()
        End Sub

        Friend Sub SetOwner(ByVal owner As CommandBarCollection)
            Me.Owner = owner
            For Each c As CommandBarControl In SubItems
                c.SetOwner(owner)
            Next
        End Sub

        Friend Function Find(ByVal urn As String) As CommandBarControl
            If String.Equals(m_URN, urn, StringComparison.OrdinalIgnoreCase) Then Return Me
            For Each c As CommandBarControl In SubItems
                Dim f As CommandBarControl = c.Find(urn)
                If f IsNot Nothing Then Return f
            Next
            Return Nothing
        End Function

        Protected Sub Changed()
            If Owner IsNot Nothing Then Owner.OnChanged()
        End Sub

        ''' <summary>What a click on the entry does (menus: nothing).</summary>
        Public Overridable Sub PerformClick()
        End Sub
    End Class

    ''' <summary>A menu item that calls its handler when clicked.</summary>
    Public Class CommandBarButton
        Inherits CommandBarControl
        Private ReadOnly m_Handler As EventHandler

        Public Sub New(ByVal text As String, ByVal toolTip As String, ByVal handler As EventHandler, ByVal urn As String, ByVal imageKey As String)
            MyBase.New(text, urn)
            Me.ToolTip = toolTip
            m_Handler = handler
        End Sub

        Public Overrides Sub PerformClick()
            If m_Handler IsNot Nothing Then m_Handler.Invoke(Me, EventArgs.Empty)
        End Sub
    End Class

    Public Class CommandBarControlCollection
        Implements IEnumerable
        Private ReadOnly m_Bar As CommandBar

        Friend Sub New(ByVal bar As CommandBar)
            m_Bar = bar
        End Sub

        ''' <summary>The entry with that URN anywhere below this bar; Nothing if there is none.</summary>
        Default Public ReadOnly Property Item(ByVal urn As String) As CommandBarControl
            Get
                For Each c As CommandBarControl In m_Bar.Controls
                    Dim f As CommandBarControl = c.Find(urn)
                    If f IsNot Nothing Then Return f
                Next
                Return Nothing
            End Get
        End Property

        Public ReadOnly Property Count() As Integer
            Get
                Return m_Bar.Controls.Count
            End Get
        End Property

        Public Sub Add(ByVal control As CommandBarControl)
            control.ParentControl = Nothing
            m_Bar.Controls.Add(control)
            control.SetOwner(m_Bar.Owner)
            m_Bar.Owner.OnChanged()
        End Sub

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return m_Bar.Controls.GetEnumerator
        End Function
    End Class

    Public Class CommandBar
        Private ReadOnly m_Name As String
        Friend ReadOnly Controls As New List(Of CommandBarControl)
        Friend ReadOnly Owner As CommandBarCollection
        Private ReadOnly m_Collection As CommandBarControlCollection

        Friend Sub New(ByVal owner As CommandBarCollection, ByVal name As String)
            Me.Owner = owner
            m_Name = name
            m_Collection = New CommandBarControlCollection(Me)
        End Sub

        Public ReadOnly Property Name() As String
            Get
                Return m_Name
            End Get
        End Property

        Public ReadOnly Property ControlCollection() As CommandBarControlCollection
            Get
                Return m_Collection
            End Get
        End Property
    End Class

    ''' <summary>The command bars of the window ("Connected Menus" is the menu bar).</summary>
    Public Class CommandBarCollection
        Private ReadOnly m_Bars As New List(Of CommandBar)

        ''' <summary>Raised whenever an entry is added, removed or changed.</summary>
        Public Event CommandBarsChanged As EventHandler

        Friend Sub OnChanged()
            RaiseEvent CommandBarsChanged(Me, EventArgs.Empty)
        End Sub

        Public Function Add(ByVal name As String) As CommandBar
            Dim b As New CommandBar(Me, name)
            m_Bars.Add(b)
            Return b
        End Function

        Default Public ReadOnly Property Item(ByVal name As String) As CommandBar
            Get
                For Each b As CommandBar In m_Bars
                    If String.Equals(b.Name, name, StringComparison.OrdinalIgnoreCase) Then Return b
                Next
                Return Nothing
            End Get
        End Property

        ''' <summary>The entry with that URN in any bar; Nothing if there is none.</summary>
        Public Function GetBarControl(ByVal urn As String) As CommandBarControl
            For Each b As CommandBar In m_Bars
                Dim f As CommandBarControl = b.ControlCollection.Item(urn)
                If f IsNot Nothing Then Return f
            Next
            Return Nothing
        End Function

        ''' <summary>Takes the entry (with its sub entries) out of the tree.</summary>
        Public Sub Remove(ByVal control As CommandBarControl)
            If control Is Nothing Then Exit Sub
            If control.ParentControl IsNot Nothing Then
                control.ParentControl.SubItems.Remove(control)
            Else
                For Each b As CommandBar In m_Bars
                    b.Controls.Remove(control)
                Next
            End If
            control.ParentControl = Nothing
            control.SetOwner(Nothing)
            OnChanged()
        End Sub
    End Class
End Namespace

Namespace Act.Shared.Windows.Forms
    ''' <summary>Draws an image of its image list in front of the text of classic menu items.</summary>
    Public Class MenuImage
        Private m_ImageList As ImageList
        Private ReadOnly m_Keys As New Dictionary(Of MenuItem, String)

        Public Property ImageList() As ImageList
            Get
                Return m_ImageList
            End Get
            Set(ByVal value As ImageList)
                m_ImageList = value
            End Set
        End Property

        ''' <summary>Shows the image (key or index in the image list) at the menu item.</summary>
        Public Sub SetMenuImage(ByVal item As MenuItem, ByVal imageKey As String)
            m_Keys(item) = imageKey
            item.OwnerDraw = True
            AddHandler item.MeasureItem, AddressOf OnMeasure
            AddHandler item.DrawItem, AddressOf OnDraw
        End Sub

        Private Function GetImage(ByVal item As MenuItem) As Image
            If m_ImageList Is Nothing OrElse Not m_Keys.ContainsKey(item) Then Return Nothing
            Dim key As String = m_Keys(item)
            Dim i As Integer
            If Integer.TryParse(key, i) Then
                If i >= 0 AndAlso i < m_ImageList.Images.Count Then Return m_ImageList.Images(i)
                Return Nothing
            End If
            Return m_ImageList.Images(key)
        End Function

        Private Sub OnMeasure(ByVal sender As Object, ByVal e As MeasureItemEventArgs)
            Dim item As MenuItem = CType(sender, MenuItem)
            Dim sz As SizeF = e.Graphics.MeasureString(item.Text, SystemInformation.MenuFont)
            e.ItemWidth = CInt(sz.Width) + 28
            e.ItemHeight = Math.Max(CInt(sz.Height) + 6, 20)
        End Sub

        Private Sub OnDraw(ByVal sender As Object, ByVal e As DrawItemEventArgs)
            Dim item As MenuItem = CType(sender, MenuItem)
            Dim selected As Boolean = (e.State And DrawItemState.Selected) = DrawItemState.Selected
            e.Graphics.FillRectangle(If(selected, SystemBrushes.Highlight, SystemBrushes.Menu), e.Bounds)
            Dim img As Image = GetImage(item)
            If img IsNot Nothing Then e.Graphics.DrawImage(img, e.Bounds.Left + 2, e.Bounds.Top + (e.Bounds.Height - 16) \ 2, 16, 16)
            e.Graphics.DrawString(item.Text, SystemInformation.MenuFont, If(selected, SystemBrushes.HighlightText, SystemBrushes.MenuText), e.Bounds.Left + 24, e.Bounds.Top + 3)
        End Sub
    End Class
End Namespace
