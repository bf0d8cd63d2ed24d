Namespace Forms
''' <summary>
''' Base form for all windows forms 
''' </summary>
Partial Friend Class BorderlessForm
    
End Class
End Namespace
