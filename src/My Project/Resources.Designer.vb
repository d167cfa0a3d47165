' Stands in for the generated My.Resources of the EMR: the art is not in this part, so the
' background is a blank placeholder image embedded in the assembly.
Namespace My.Resources
    Friend Module Resources
        Friend ReadOnly Property 로그인배경_eClick() As System.Drawing.Bitmap
            Get
                Return New System.Drawing.Bitmap(GetType(Resources).Assembly.GetManifestResourceStream("dalsaNix.로그인배경_eClick.png"))
            End Get
        End Property
    End Module
End Namespace
