Imports Profile.Database
Imports System.Net.Sockets

Partial Public Class DataLogSetup
    Inherits System.Windows.Forms.Form

    Public Sub MoveListViewItemUp(ByVal _ListView As System.Windows.Forms.ListView)
        Try
            ' Index 0 is already the top, so nothing moves; with no selection, SelectedItems(0)
            ' throws and the empty Catch leaves both list and FileFormat unchanged.
            If Not _ListView.SelectedItems(0).Index = 0 Then
                ' The index is saved first because removing the item shifts positions; reinserting
                ' at one less moves it up.
                Dim ItemIndex As Integer = _ListView.SelectedItems(0).Index
                Dim BackupItem As ListViewItem = _ListView.SelectedItems(0)
                _ListView.Items.Remove(BackupItem)
                _ListView.Items.Insert(ItemIndex - 1, BackupItem)

                ' Reads the selection after the move, so if the moved item stays selected, moving
                ' index 3 up passes 3.
                FileFormat = RotateChar(FileFormat, "left", _ListView.SelectedItems(0).Index + 1)

            End If
        Catch
        End Try

    End Sub
    Public Sub MoveListViewItemDown(ByVal _ListView As System.Windows.Forms.ListView)
        Try
            ' The last item cannot move further down.
            If Not _ListView.SelectedItems(0).Index + 1 = _ListView.Items.Count Then
                Dim ItemIndex As Integer = _ListView.SelectedItems(0).Index
                Dim BackupItem As ListViewItem = _ListView.SelectedItems(0)
                _ListView.Items.Remove(BackupItem)
                _ListView.Items.Insert(ItemIndex + 1, BackupItem)

                ' Mirror of the up case: if the item stays selected, moving index 2 down to 3
                ' passes 2 with "right".
                FileFormat = RotateChar(FileFormat, "right", _ListView.SelectedItems(0).Index - 1)

            End If
        Catch
        End Try
    End Sub

End Class
