' Stand-in for the client's FFComboBox control, which can't be had: a ComboBox that keeps an
' object for each item, as ItemData did.
Namespace FFComboBox

    Public Class FFComboBox
        Inherits ComboBox

        Private ReadOnly m_ItemData As New Dictionary(Of Object, Object)
        Private m_SelectedItem As Object

        Public Property ButtonColor As Color = SystemColors.Control

        ''' <summary>The object kept for the item at this index.</summary>
        Public Property ItemData(ByVal index As Integer) As Object
            Get
                Dim data As Object = Nothing
                m_ItemData.TryGetValue(Items(index), data)
                Return data
            End Get
            Set(ByVal value As Object)
                m_ItemData(Items(index)) = value
            End Set
        End Property

        ''' <summary>The index of the item added last.</summary>
        Public ReadOnly Property NewIndex As Integer
            Get
                Return Items.Count - 1
            End Get
        End Property

        ''' <summary>
        ''' Mono drops the selection, without an event, on each key typed in the box, where Windows
        ''' keeps it. Selecting the same item again is then no change and raises no event, as on Windows.
        ''' </summary>
        Protected Overrides Sub OnSelectedIndexChanged(ByVal e As EventArgs)
            If SelectedItem IsNot Nothing AndAlso SelectedItem Is m_SelectedItem Then Return
            m_SelectedItem = SelectedItem
            MyBase.OnSelectedIndexChanged(e)
        End Sub
    End Class

End Namespace
