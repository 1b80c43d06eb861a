Namespace My
    
    '''<summary>
    '''Provides application events.
    '''</summary>
    Partial Friend Class MyApplication
    End Class
End Namespace
