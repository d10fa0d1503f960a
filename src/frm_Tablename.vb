' Asks for a table name. On load it shows the current name if a table was already created. On exit
' it creates the table from the typed name, marks it created and saves the row-number choice.
Option Strict Off
Option Explicit On
Public Class frm_Tablename
    Inherits System.Windows.Forms.Form

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        g_clsAccess.CreateTable(Me.txtTableName.Text)
        g_clsAccess.TableNameCreated = True
        g_clsAccess.blnIdWanted = Me.AutoRowNo.Checked

        Me.Close()
    End Sub


    Private Sub frm_Tablename_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If g_clsAccess.TableNameCreated Then
            Me.txtTableName.Text = g_clsAccess.DatabaseTableName
        End If

    End Sub
End Class
