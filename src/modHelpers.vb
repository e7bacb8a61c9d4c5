''' <summary>
''' Selects combo box items by the integer code that leads their text before a parenthesis, as in
''' "12(Name)", and reads that code back from an item.
''' </summary>
Module modHelpers

    Public Sub SelectComboByItemData(ByVal cbo As ComboBox, ByVal iItemData As Integer)
        Dim iCounter As Integer
        Dim v As String
        Dim iCode As Integer
        Dim t() As String

        ' Tag holds "NoEvent" only while SelectedIndex may change, and is cleared afterwards.
        cbo.Tag = "NoEvent"

        For iCounter = 0 To cbo.Items.Count - 1
            v = cbo.Items(iCounter).ToString
            t = v.Split("()".ToCharArray)
            ' "12(Name)" splits into "12", "Name" and "", which gives 12; text that is not numeric
            ' or overflows Int16 throws.
            iCode = Convert.ToInt16(t(0))
            ' With no matching code, the current selection stays unchanged.
            If iItemData = iCode Then
                cbo.SelectedIndex = iCounter
                Exit For
            End If
        Next

        cbo.Tag = ""
    End Sub

    Public Function GetComboItemData(ByVal cbo As ComboBox, ByVal iSelectedIndex As Integer) As Integer
        Dim v As String = cbo.Items(iSelectedIndex).ToString
        Dim t() As String = v.Split("()".ToCharArray)
        Return Convert.ToInt16(t(0))
    End Function

End Module
