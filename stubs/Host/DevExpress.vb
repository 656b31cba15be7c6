' Stand-in for the DevExpress WinForms controls (XtraEditors, XtraGrid, Utils) that the feedback
' module uses: each editor is built on the nearest Windows Forms control, with only the members
' the module calls. Purely visual settings are plain properties.
Imports DevExpress.Utils
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid

Namespace DevExpress.Utils
    Public Enum HorzAlignment
        [Default]
        Near
        Center
        Far
    End Enum

    Public Enum FormatType
        None
        Numeric
        DateTime
    End Enum

    Public Class AppearanceOptions
        Public Property UseBackColor As Boolean
        Public Property UseFont As Boolean
        Public Property UseTextOptions As Boolean
    End Class

    Public Class TextOptions
        Public Property HAlignment As HorzAlignment
    End Class

    Public Class AppearanceObject
        Public Property BackColor As Color
        Public Property Font As Font
        Public ReadOnly Property Options As New AppearanceOptions
        Public ReadOnly Property TextOptions As New TextOptions
    End Class

    Public Class UserLookAndFeel
        Public Property SkinName As String
        Public Property UseDefaultLookAndFeel As Boolean = True
    End Class

    Public Class FormatInfo
        Public Property FormatString As String
        Public Property FormatType As FormatType
    End Class

    Public Class MaskProperties
        Public Property EditMask As String
    End Class
End Namespace

Namespace DevExpress.XtraEditors.Controls
    Public Enum ButtonPredefines
        Glyph
        Combo
    End Enum

    Public Enum TextEditStyles
        Standard
        DisableTextEditor
    End Enum

    Public Enum PictureSizeMode
        Clip
        Stretch
    End Enum

    Public Class EditorButton
        Public Sub New()
        End Sub

        Public Sub New(kind As ButtonPredefines)
            Me.Kind = kind
        End Sub

        Public Property Kind As ButtonPredefines
    End Class

    Public Class LookUpColumnInfo
        Public Sub New(fieldName As String, caption As String)
            Me.FieldName = fieldName
            Me.Caption = caption
        End Sub

        Public Property FieldName As String
        Public Property Caption As String
    End Class
End Namespace

Namespace DevExpress.XtraEditors.Repository
    ''' <summary>The Properties of every editor; the settings that change behaviour go to its control.</summary>
    Public Class RepositoryItem
        Implements ISupportInitialize

        Private ReadOnly owner As Control
        Private isReadOnly As Boolean

        Public Sub New(owner As Control)
            Me.owner = owner
        End Sub

        Public ReadOnly Property Buttons As New List(Of EditorButton)
        Public ReadOnly Property Columns As New List(Of LookUpColumnInfo)
        Public ReadOnly Property DisplayFormat As New FormatInfo
        Public ReadOnly Property EditFormat As New FormatInfo
        Public ReadOnly Property Mask As New MaskProperties
        Public ReadOnly Property LookAndFeel As New UserLookAndFeel
        Public Property VistaTimeProperties As RepositoryItem
        Public Property DropDownRows As Integer
        Public Property NullText As String

        Public Property [ReadOnly] As Boolean
            Get
                Return isReadOnly
            End Get
            Set(value As Boolean)
                isReadOnly = value
                If TypeOf owner Is TextBoxBase Then
                    DirectCast(owner, TextBoxBase).ReadOnly = value
                Else
                    ' Other editors are disabled instead, which also greys them out and stops
                    ' clicks and focus. A DevExpress editor set ReadOnly stays enabled and only
                    ' refuses edits.
                    owner.Enabled = Not value
                End If
            End Set
        End Property

        Public Property PasswordChar As Char
            Get
                Return DirectCast(owner, TextBox).PasswordChar
            End Get
            Set(value As Char)
                DirectCast(owner, TextBox).PasswordChar = value
            End Set
        End Property

        Public ReadOnly Property Items As ComboBox.ObjectCollection
            Get
                Return DirectCast(owner, ComboBox).Items
            End Get
        End Property

        Public Property TextEditStyle As TextEditStyles
            Get
                Return If(DirectCast(owner, ComboBox).DropDownStyle = ComboBoxStyle.DropDownList, TextEditStyles.DisableTextEditor, TextEditStyles.Standard)
            End Get
            Set(value As TextEditStyles)
                DirectCast(owner, ComboBox).DropDownStyle = If(value = TextEditStyles.DisableTextEditor, ComboBoxStyle.DropDownList, ComboBoxStyle.DropDown)
            End Set
        End Property

        Public Property DataSource As Object
            Get
                Return DirectCast(owner, ComboBox).DataSource
            End Get
            Set(value As Object)
                DirectCast(owner, ComboBox).DataSource = value
            End Set
        End Property

        Public Property DisplayMember As String
            Get
                Return DirectCast(owner, ComboBox).DisplayMember
            End Get
            Set(value As String)
                DirectCast(owner, ComboBox).DisplayMember = value
            End Set
        End Property

        Public Property ValueMember As String
            Get
                Return DirectCast(owner, ComboBox).ValueMember
            End Get
            Set(value As String)
                DirectCast(owner, ComboBox).ValueMember = value
            End Set
        End Property

        Public Property SizeMode As PictureSizeMode
            Get
                Return If(DirectCast(owner, PictureBox).SizeMode = PictureBoxSizeMode.StretchImage, PictureSizeMode.Stretch, PictureSizeMode.Clip)
            End Get
            Set(value As PictureSizeMode)
                DirectCast(owner, PictureBox).SizeMode = If(value = PictureSizeMode.Stretch, PictureBoxSizeMode.StretchImage, PictureBoxSizeMode.Normal)
            End Set
        End Property

        ''' <summary>
        ''' This is empty, like BaseView's pair, so nothing is deferred between BeginInit and
        ''' EndInit and each setting applies at once. DevExpress holds back updates until EndInit.
        ''' </summary>
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class
End Namespace

Namespace DevExpress.XtraEditors
    Public Enum LabelAutoSizeMode
        [Default]
        None
        Horizontal
        Vertical
    End Enum

    Public Enum ImageLocation
        [Default]
        MiddleCenter
    End Enum

    Public Class XtraForm
        Inherits Form
        Public ReadOnly Property Appearance As New AppearanceObject
        Public ReadOnly Property LookAndFeel As New UserLookAndFeel
        ' Plain, like Appearance.Font: scaling against a font the machine lacks would shrink the layout.
        Public Shadows Property AutoScaleMode As AutoScaleMode
    End Class

    Public Class XtraUserControl
        Inherits UserControl
        Public ReadOnly Property Appearance As New AppearanceObject
    End Class

    Public Class TextEdit
        Inherits TextBox

        Public Sub New()
            Properties = New RepositoryItem(Me)
        End Sub

        Public ReadOnly Property Properties As RepositoryItem
        ''' <summary>
        ''' This is only stored: pressing Enter does not move focus here, as it does in DevExpress
        ''' when this is true.
        ''' </summary>
        Public Property EnterMoveNextControl As Boolean

        Public Property EditValue As Object
            Get
                Return Text
            End Get
            Set(value As Object)
                Text = Convert.ToString(value)
            End Set
        End Property
    End Class

    Public Class MemoEdit
        Inherits TextEdit

        Public Sub New()
            Multiline = True
            ScrollBars = ScrollBars.Vertical
        End Sub
    End Class

    Public Class ComboBoxEdit
        Inherits ComboBox

        Public Sub New()
            Properties = New RepositoryItem(Me)
        End Sub

        ' Under Mono a pick from a list-only box raises no TextChanged, which bindings follow.
        Protected Overrides Sub OnSelectedIndexChanged(e As EventArgs)
            MyBase.OnSelectedIndexChanged(e)
            If DropDownStyle = ComboBoxStyle.DropDownList Then OnTextChanged(e)
        End Sub

        Public ReadOnly Property Properties As RepositoryItem
        Public Property EnterMoveNextControl As Boolean

        Public Property EditValue As Object
            Get
                Return Text
            End Get
            Set(value As Object)
                Text = Convert.ToString(value)
            End Set
        End Property
    End Class

    ''' <summary>A date picker whose check box empties it; Text is yyyy-MM-dd, or "" when empty.</summary>
    Public Class DateEdit
        Inherits DateTimePicker

        Public Sub New()
            Properties = New RepositoryItem(Me) With {.VistaTimeProperties = New RepositoryItem(Me)}
            Format = DateTimePickerFormat.Custom
            ' The format is fixed. DisplayFormat, EditFormat and Mask set on Properties are
            ' ignored, while a DevExpress DateEdit formats its text by them.
            CustomFormat = "yyyy-MM-dd"
            ShowCheckBox = True
            Checked = False
        End Sub

        Public ReadOnly Property Properties As RepositoryItem

        Public Property EditValue As Object
            Get
                Return If(Checked, CObj(Value.Date), Nothing)
            End Get
            Set(value As Object)
                If value IsNot Nothing Then Me.Value = CDate(value)
                Checked = value IsNot Nothing
            End Set
        End Property

        Public Overrides Property Text As String
            Get
                Return If(Checked, Value.ToString("yyyy-MM-dd"), "")
            End Get
            Set(value As String)
                EditValue = If(value = "", Nothing, CObj(value))
            End Set
        End Property
    End Class

    ''' <summary>A drop-down list over DataSource; EditValue is the value member, kept as set.</summary>
    Public Class LookUpEdit
        Inherits ComboBox

        Private value As Object

        ''' <summary>
        ''' Properties.Columns and NullText are ignored, and the list shows only DisplayMember.
        ''' DevExpress shows one drop-down column per LookUpColumnInfo and shows NullText when
        ''' nothing is chosen.
        ''' </summary>
        Public Sub New()
            Properties = New RepositoryItem(Me)
            DropDownStyle = ComboBoxStyle.DropDownList
        End Sub

        Public ReadOnly Property Properties As RepositoryItem

        Public Property EditValue As Object
            Get
                Return value
            End Get
            Set(newValue As Object)
                SelectedValue = newValue
                value = newValue
            End Set
        End Property

        Protected Overrides Sub OnSelectionChangeCommitted(e As EventArgs)
            value = SelectedValue
            MyBase.OnSelectionChangeCommitted(e)
        End Sub
    End Class

    Public Class PictureEdit
        Inherits PictureBox

        Public Sub New()
            Properties = New RepositoryItem(Me)
        End Sub

        Public ReadOnly Property Properties As RepositoryItem
    End Class

    ''' <summary>A label that, with AutoSizeMode Vertical, grows in height to its wrapped text.</summary>
    Public Class LabelControl
        Inherits Label

        Private sizeMode As LabelAutoSizeMode

        Public Property AutoSizeMode As LabelAutoSizeMode
            Get
                Return sizeMode
            End Get
            Set(value As LabelAutoSizeMode)
                sizeMode = value
                FitHeight()
            End Set
        End Property

        Protected Overrides Sub OnTextChanged(e As EventArgs)
            MyBase.OnTextChanged(e)
            FitHeight()
        End Sub

        Private Sub FitHeight()
            ' Only Vertical resizes, and only when the text or the mode changes, not when Width
            ' changes. DevExpress also fits the width to the text in Horizontal mode and refits on
            ' resize.
            If sizeMode = LabelAutoSizeMode.Vertical Then
                Height = TextRenderer.MeasureText(Text, Font, New Size(Width, 0), TextFormatFlags.WordBreak).Height
            End If
        End Sub
    End Class

    Public Class SimpleButton
        Inherits Button
        Public Property ImageLocation As ImageLocation
    End Class
End Namespace

Namespace DevExpress.XtraGrid
    ''' <summary>A read-only grid showing the DataSource's rows in MainView's visible columns.</summary>
    Public Class GridControl
        Inherits DataGridView

        Public Sub New()
            AutoGenerateColumns = False
            AllowUserToAddRows = False
            AllowUserToDeleteRows = False
            ' The grid is always read-only, and OptionsBehavior.Editable and ReadOnly are never
            ' read. A DevExpress grid is editable by default and follows those options.
            [ReadOnly] = True
            SelectionMode = DataGridViewSelectionMode.FullRowSelect
        End Sub

        Public ReadOnly Property ViewCollection As New List(Of BaseView)

        Public Property MainView As BaseView

        Friend Sub RefreshColumns()
            Columns.Clear()
            Dim gridView = TryCast(MainView, GridView)
            If gridView Is Nothing Then Return
            For Each column In gridView.Columns.Where(Function(c) c.Visible).OrderBy(Function(c) c.VisibleIndex)
                Columns.Add(New DataGridViewTextBoxColumn With {.Name = column.Name, .HeaderText = column.Caption, .DataPropertyName = column.FieldName, .Width = column.Width})
            Next
        End Sub

        Protected Overrides Sub OnDataSourceChanged(e As EventArgs)
            RefreshColumns()
            MyBase.OnDataSourceChanged(e)
        End Sub
    End Class
End Namespace

Namespace DevExpress.XtraGrid.Views.Base
    Public Class BaseView
        Implements ISupportInitialize

        Public Property GridControl As GridControl
        Public Property Name As String

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class
End Namespace

Namespace DevExpress.XtraGrid.Views.Grid
    Public Class ViewOptions
        Public Property Editable As Boolean
        Public Property [ReadOnly] As Boolean
        Public Property AutoWidth As Boolean
        Public Property ShowGroupPanel As Boolean
    End Class

    Public Class GridColumnCollection
        Inherits List(Of GridColumn)

        Friend View As GridView

        Public Shadows Sub AddRange(columns As GridColumn())
            For Each column In columns
                column.View = View
            Next
            MyBase.AddRange(columns)
        End Sub
    End Class

    Public Class GridView
        Inherits BaseView

        Public Sub New()
            Columns.View = Me
        End Sub

        Public ReadOnly Property Columns As New GridColumnCollection
        Public Property IndicatorWidth As Integer
        Public ReadOnly Property OptionsBehavior As New ViewOptions
        Public ReadOnly Property OptionsPrint As New ViewOptions
        Public ReadOnly Property OptionsView As New ViewOptions

        ''' <summary>The DataRow behind the grid's current row, or Nothing.</summary>
        Public Function GetFocusedDataRow() As DataRow
            Dim row = GridControl?.CurrentRow
            ' DirectCast throws when the bound item is not a DataRowView, whereas DevExpress
            ' GetFocusedDataRow returns Nothing for such sources.
            Return If(row Is Nothing, Nothing, DirectCast(row.DataBoundItem, DataRowView).Row)
        End Function
    End Class
End Namespace

Namespace DevExpress.XtraGrid.Columns
    ''' <summary>A column of a GridView; showing or moving it shows at once in the grid.</summary>
    Public Class GridColumn
        Private isVisible As Boolean
        Private index As Integer = -1

        Friend View As GridView
        Public ReadOnly Property AppearanceCell As New AppearanceObject
        Public ReadOnly Property AppearanceHeader As New AppearanceObject
        Public Property Caption As String
        Public Property FieldName As String
        Public Property Name As String
        Public Property Width As Integer = 75

        Public Property Visible As Boolean
            Get
                Return isVisible
            End Get
            Set(value As Boolean)
                isVisible = value
                If value AndAlso index < 0 Then index = Integer.MaxValue ' shown last until placed
                View?.GridControl?.RefreshColumns()
            End Set
        End Property

        Public Property VisibleIndex As Integer
            Get
                Return index
            End Get
            Set(value As Integer)
                ' Setting an index only reorders: it does not show the column, and -1 does not
                ' hide it. In DevExpress, VisibleIndex -1 hides a column and an index of 0 or more
                ' shows it.
                index = value
                View?.GridControl?.RefreshColumns()
            End Set
        End Property
    End Class
End Namespace
