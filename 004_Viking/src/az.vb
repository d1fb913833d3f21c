''' <summary>
''' Type of the unused field dg.ajf.
''' </summary>
Friend Class az
End Class
