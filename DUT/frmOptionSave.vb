' Loads GOSNUM rows from the database file named in the RWini settings into the form's dataset, so
' the combobox shows them, and writes back rows changed through the frmGosNum dialog. The adapter
' opened in the constructor is closed and released when the form closes.
Imports RWini
Public Class frmOptionSave
    Private RW As clRWini
    Private ta As DUT.DataSet1TableAdapters.GOSNUMTableAdapter

    Public Sub New(ByVal _rw As clRWini)
        MyBase.New()
        InitializeComponent()
        RW = _rw
        ta = New DataSet1TableAdapters.GOSNUMTableAdapter
        ' The database file at RW.BAZA_PATH is attached through the CONNECTION_STRING setting.
        ta.Connection.ConnectionString = String.Format(RW.CONNECTION_STRING, RW.BAZA_PATH)
        ' The select text reads only the ID and _GOSNUM columns.
        ta.Adapter.SelectCommand = New System.Data.SqlClient.SqlCommand("SELECT ID, [_GOSNUM] FROM GOSNUM")
        ta.Fill(RegistratorDataSet.GOSNUM)
        ' The combobox Tag follows the ID of the binding source's current row, so Tag holds the
        ' selected entry's key rather than its text.
        cmbGosNum.DataBindings.Add("Tag", GOSNUMBindingSource, "ID")
    End Sub

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnAddAvto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddAvto.Click
        Dim f As New frmGosNum(RegistratorDataSet.GOSNUM)
        f.ShowDialog()
        f.Dispose()
        f = Nothing
        ' Update sends rows added, changed or deleted in the shared table since the last fill or
        ' update, and kol is the number of affected rows.
        Dim kol As Integer = ta.Update(RegistratorDataSet.GOSNUM)
        Debug.Print(kol)
    End Sub

    Private Sub frmOptionSave_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' After closing, ta is Nothing, so no handler may use the adapter afterwards.
        ta.Connection.Close()
        ta.Dispose()
        ta = Nothing
    End Sub
End Class
