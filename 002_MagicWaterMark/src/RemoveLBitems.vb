''' <summary>
''' Removes items from Windows Forms list boxes, or clears them, and then moves the selection to a
''' valid index. It works either on one list or on two lists whose rows correspond by position. Each
''' method raises the shared Globals.ClassBusy flag while the lists change and lowers it again
''' before returning. The optional argument lowers the flag early, so that one selection change
''' happens with it False. Errors are logged through Globals.Errors and become a False result or a
''' plain return.
''' </summary>
Public Class RemoveLBitems

    '' Function name: removeSingleItem
    '' Description: Function remove a single item from a listbox
    '' if bCallSelectionChangedHandler is true the 2 handler events must be disabled
    '' if iSelectedItem < 0 it will try the selected item
    Public Function removeSingleItem(ByRef LBox As ListBox, Optional ByRef iSelected As Integer = -1, Optional bCallSelectionChangedHandler As Boolean = False) As Boolean
        Try
            If LBox IsNot Nothing Then
                Dim iListBoxLength As Integer = LBox.Items.Count
                ' A negative index means use the current selection. Since iSelected is ByRef, the
                ' caller's variable receives the newly selected index.
                If iSelected < 0 Then iSelected = LBox.SelectedIndex

                ' An index out of range removes nothing but still returns True; False comes only
                ' from a Nothing list or an exception.
                If iSelected >= 0 And iSelected < iListBoxLength Then
                    Globals.ClassBusy = True
                    LBox.Items.RemoveAt(iSelected)
                    If bCallSelectionChangedHandler Then Globals.ClassBusy = False
                    ' The same position is kept if rows remain below it, otherwise the selection
                    ' steps back to the last row. Removing index 2 of 3 leaves 2 rows and selects
                    ' index 1; removing the only row gives -1.
                    If iSelected > (LBox.Items.Count - 1) Then iSelected = LBox.Items.Count - 1
                    If LBox.Items.Count < 1 Then iSelected = -1

                    LBox.SelectedIndex = iSelected
                    Globals.ClassBusy = False
                End If
                Return True
            End If
        Catch ex As Exception
            Globals.Errors.addError(ex)
        End Try
        Globals.ClassBusy = False
        Return False
    End Function

    '' Function name: removeItemFromLinkedLists
    '' Description: Function remove linked items from 2 listboxes
    '' if bCallSelectionChangedHandler is true the 2 handler events must be disabled
    '' if iSelectedItem < 0 it will try the selected item
    Public Function removeItemFromLinkedLists(ByRef LBox1 As ListBox, ByRef LBox2 As ListBox, Optional ByRef iSelected As Integer = -1, Optional bCallSelectionChangedHandler As Boolean = False) As Boolean
        Try
            If LBox1 IsNot Nothing And LBox2 IsNot Nothing Then
                ' Rows correspond by position, so lists of different lengths are left untouched
                ' and the call returns False.
                If LBox1.Items.Count = LBox2.Items.Count Then
                    Dim iListBoxLength As Integer = LBox1.Items.Count
                    If iSelected < 0 Then iSelected = LBox1.SelectedIndex

                    If iSelected >= 0 And iSelected < iListBoxLength Then
                        Globals.ClassBusy = True
                        LBox1.Items.RemoveAt(iSelected)
                        LBox2.Items.RemoveAt(iSelected)

                        If iSelected > (LBox1.Items.Count - 1) Then iSelected = LBox1.Items.Count - 1
                        If LBox1.Items.Count < 1 Then iSelected = -1
                        ' LBox2 is reselected while the flag is still raised; only the LBox1
                        ' change can happen with it lowered.
                        LBox2.SelectedIndex = iSelected
                        If bCallSelectionChangedHandler Then Globals.ClassBusy = False ''allow the event to pass through
                        LBox1.SelectedIndex = iSelected
                    End If

                    Globals.ClassBusy = False
                    Return True
                End If
            End If
        Catch ex As Exception
            Globals.Errors.addError(ex)
        End Try
        Globals.ClassBusy = False
        Return False
    End Function

    '' Function name: clearListBoxItems
    '' Description: Function clear ListBox items
    '' if bCallSelectionChangedHandler is true the 2 handler events must be disabled
    Public Sub clearListBoxItems(ByRef LBox As ListBox, Optional bCallSelectionChangedHandler As Boolean = False)
        Try
            If LBox IsNot Nothing Then
                ' The flag is raised only when there is something to clear, but the selection is
                ' reset to -1 either way.
                If LBox.Items.Count > 0 Then
                    Globals.ClassBusy = True
                    LBox.Items.Clear()
                End If

                If bCallSelectionChangedHandler Then Globals.ClassBusy = False ''allow the event to pass through
                LBox.SelectedIndex = -1
                Globals.ClassBusy = False
            End If
        Catch ex As Exception
            Globals.Errors.addError(ex)
        End Try
        Globals.ClassBusy = False
    End Sub
End Class
