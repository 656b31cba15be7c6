' Stand-in for the host client's TMS.GUI.Control, TMS.GUI.LogixConnector and TMS.Model: the base
' screen and form, the client's editor and button classes, the data connector and the logged-in
' user, with only the members the feedback module uses.
Imports System.Configuration
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid
Imports MySqlConnector

Namespace TMS.Model
    Public Class UserInfo
        Public Shared userName As String
    End Class
End Namespace

Namespace TMS.GUI.LogixConnector
    Public Class UIProxy
        ''' <summary>Runs a business method; the real connector goes through an application server,
        ''' this one runs CommonBiz.GetDataBySql on the database named by the "TMS" connection string.</summary>
        Public Shared Function ExecuteQuery(biz As String, method As String, ParamArray args() As Object) As DataSet
            If biz <> "CommonBiz" OrElse method <> "GetDataBySql" Then Throw New NotSupportedException(biz & "." & method)
            Dim ds As New DataSet
            Using conn As New MySqlConnection(ConfigurationManager.ConnectionStrings("TMS").ConnectionString)
                Call New MySqlDataAdapter(CStr(args(0)), conn).Fill(ds)
            End Using
            Return ds
        End Function
    End Class
End Namespace

Namespace TMS.GUI.Control
    ''' <summary>A screen of the client: its controls go into pnl.</summary>
    Public Class CUserControl
        Inherits XtraUserControl

        Protected pnl As New Panel With {.Dock = DockStyle.Fill}

        Public Sub New()
            Controls.Add(pnl)
        End Sub

        ''' <summary>Shows text in a small window that does not block the screen.</summary>
        Public Sub ShowAlertMsg(text As String)
            Dim alert As New Form With {.Text = "提示", .Size = New Size(320, 120), .StartPosition = FormStartPosition.CenterScreen}
            alert.Controls.Add(New Label With {.Text = text, .Dock = DockStyle.Fill, .TextAlign = ContentAlignment.MiddleCenter})
            alert.Show()
        End Sub
    End Class

    Public Class CBaseForm
        Inherits XtraForm

        ''' <summary>Binds each control below container whose Tag is TABLE.COLUMN to that column of ds.</summary>
        Public Sub BindFields(container As System.Windows.Forms.Control, ds As DataSet)
            For Each c As System.Windows.Forms.Control In container.Controls
                Dim field = TryCast(c.Tag, String)
                If field IsNot Nothing AndAlso field.Contains(".") Then
                    c.DataBindings.Add("Text", ds, field, True, DataSourceUpdateMode.OnPropertyChanged)
                End If
                BindFields(c, ds)
            Next
        End Sub
    End Class

    Public Class CGridControl
        Inherits GridControl

        Public Sub New(container As IContainer)
            container.Add(Me)
        End Sub

        Public Property BizType As String
        Public Property CanExport As Boolean
        Public Property CanF1Copy As Boolean
        Public Property CanPrint As Boolean
        Public Property QuickUpdateView As Boolean
        Public Property ShowRowNumber As Boolean
    End Class

    Public Class CComboBoxEdit
        Inherits ComboBoxEdit
        Public Property TypeCode As String
    End Class

    Public Class CTextEdit
        Inherits TextEdit
    End Class

    Public Class CMemoEdit
        Inherits MemoEdit
    End Class

    Public Class CButton
        Inherits SimpleButton
    End Class

    Public Class CAddButton
        Inherits CButton
    End Class

    Public Class CRefreshButton
        Inherits CButton
    End Class
End Namespace
