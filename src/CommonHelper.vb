Imports System.Configuration
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views.Grid

Namespace Global.QUANEREL.Common
    ''' <summary>The settings the module reads, each an appSettings key of the same name.</summary>
    Public Enum GmConfig
        FEED_BACK_GROUP_ID
        API_URL
        FILE_URL
    End Enum

    Public Class CommonHelper
        ''' <summary>The appSettings value named like the member, "" when unset.</summary>
        Public Shared Function GetGmConfig(config As GmConfig) As String
            Return If(ConfigurationManager.AppSettings(config.ToString()), "")
        End Function

        ''' <summary>The DataRow of the grid's focused row, Nothing when none.</summary>
        Public Shared Function GetSelectDataRow(grid As GridControl) As DataRow
            Return DirectCast(grid.MainView, GridView).GetFocusedDataRow()
        End Function
    End Class
End Namespace
