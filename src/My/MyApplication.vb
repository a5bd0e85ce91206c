Imports DevExpress.XtraEditors

Namespace My
    
    Partial Friend Class MyApplication        
    End Class
End Namespace
