''' <summary>
''' No behaviour here; the wait message comes from the designer partial.
''' </summary>
Friend Class ProfileLoading

End Class
