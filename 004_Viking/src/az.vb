''' <summary>
''' Type of the unused field FinestraPrincipale.ajf.
''' </summary>
Friend Class az
End Class
