' Builds an Access-style UPDATE that fills one of three user-defined contact columns with the
' trimmed state and county joined by an underscore, choosing the column from the checked radio
' button. It then runs the statement through an ODBC data source name and reports the outcome in a
' label.
Imports System.Data.Odbc
Imports OleDb = System.Data.OleDb


Public Class Form1


    Private Sub prepare_Click(sender As Object, e As EventArgs) Handles prepare.Click
        Dim myOdbcConnection As OdbcConnection
        Dim strODBCConnection As String
        Dim data As OdbcDataReader
        Dim myCommand As OdbcCommand = Nothing
        Dim myUpdateCmd As String = ""
        Dim Result As String = ""


        strODBCConnection = "FIL=MS Access;DSN=HRD My Logbook - Access"

        ' The branches are exclusive; with no button checked, the command and result strings keep
        ' their initial values.
        If RadioButton1.Checked = True Then
            RadioButton1.Checked = True
            ' Only rows with both parts present are changed, so a state of TX and a county of
            ' Travis becomes TX_Travis.
            myUpdateCmd = "Update TABLE_HRD_CONTACTS_V01 Set COL_USER_DEFINED_3 = trim([COL_STATE]&'_'&[COL_CNTY]) Where [COL_CNTY] is not null and [COL_STATE] is not null;"
            'create string to update constituency/division/district field
            Result = "Data Updated into Custom Field 4"
        ElseIf RadioButton2.Checked = True Then
            myUpdateCmd = "Update TABLE_HRD_CONTACTS_V01 Set COL_USER_DEFINED_4 = trim([COL_STATE]&'_'&[COL_CNTY]) Where [COL_CNTY] is not null and [COL_STATE] is not null;"
            'create string to update constituency/division/district field
            Result = "Data Updated into Custom Field 5"
        ElseIf RadioButton3.Checked = True Then
            myUpdateCmd = "Update TABLE_HRD_CONTACTS_V01 Set COL_USER_DEFINED_5 = trim([COL_STATE]&'_'&[COL_CNTY]) Where [COL_CNTY] is not null and [COL_STATE] is not null;"
            'create string to update constituency/division/district field
            Result = "Data Updated into Custom Field 6"
        End If

        myOdbcConnection = New OdbcConnection(strODBCConnection)
        Try
            myOdbcConnection.Open()
            myCommand = New OdbcCommand(myUpdateCmd, myOdbcConnection)

            ' The update runs when the reader is opened; no rows are read from it.
            data = myCommand.ExecuteReader()

            Label3.Text = Result
            myOdbcConnection.Close()
            data.Close()
        Finally
            If myCommand IsNot Nothing Then myCommand.Dispose()
            myOdbcConnection.Dispose()
        End Try

    End Sub
    
End Class
