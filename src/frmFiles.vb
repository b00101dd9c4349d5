' Lets the user build a list of existing .cfg file paths in a grid and hands them back as one
' string. The overloaded ShowDialog returns the field set by the Update or Exit button: every path
' with a trailing "~", or an empty string. Closing another way returns whatever that field already
' holds, which is Nothing on first use.
Imports System.IO.File

Public Class frmFiles

    Private passReturn As String

    Public Overloads Function ShowDialog() As String
        ' The base ShowDialog blocks until Close is called, so passReturn is read only after a
        ' button handler has set it.
        MyBase.ShowDialog()
        Return passReturn

    End Function

    Private Sub btnAddFile_Click(sender As System.Object, e As System.EventArgs) Handles btnAddFile.Click

        Dim thisRow As DataGridViewRow
        Dim thisCell As DataGridViewCell
        Dim OFD1 As New OpenFileDialog
        OFD1.FileName = ""

        If glbDefaultFolder <> "" Then
            OFD1.InitialDirectory = glbDefaultFolder
        End If

        OFD1.Filter = "*.cfg|*.cfg"

        Try
            If OFD1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                ' Only a path that exists on disk is added, and duplicate paths are not checked.
                If Exists(OFD1.FileName) Then
                    thisRow = New DataGridViewRow
                    thisCell = New DataGridViewTextBoxCell
                    thisCell.Value = OFD1.FileName

                    thisRow.Cells.Add(thisCell)
                    dgv1.Rows.Add(thisRow)
                Else
                    MsgBox("Selected File does not exist")
                End If
            End If


        Catch ex As Exception

        End Try

    End Sub

    Private Sub btnDelete_Click(sender As System.Object, e As System.EventArgs) Handles btnDelete.Click

        'Delete selected rows

        If dgv1.SelectedRows.Count = 0 Then
            MsgBox("Select the row or rows you want to move first")
            Exit Sub
        End If

        Dim thisRow As DataGridViewRow

        For Each thisRow In dgv1.SelectedRows
            dgv1.Rows.Remove(thisRow)

        Next

        dgv1.ClearSelection()
    End Sub

    Private Sub btnUpdate_Click(sender As System.Object, e As System.EventArgs) Handles btnUpdate.Click
        'Update merge files

        Dim count As Integer = 0

        passReturn = ""

        For count = 0 To dgv1.Rows.Count - 1
            ' Example: rows a.cfg and b.cfg give "a.cfg~b.cfg~", and an empty grid gives an empty
            ' string.
            passReturn &= dgv1.Item(0, count).Value & "~"

        Next

        Me.Close()

    End Sub

    Private Sub btnExit_Click(sender As System.Object, e As System.EventArgs) Handles btnExit.Click
        passReturn = ""
        Me.Close()
    End Sub
End Class
