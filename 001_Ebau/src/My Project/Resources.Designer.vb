'------------------------------------------------------------------------------
' Risorse del programma (My.Resources): icona e immagini lette dai file della cartella
' Resources, incorporati nell'assembly (Ebau.vbproj). Ogni lettura restituisce un oggetto nuovo.
'------------------------------------------------------------------------------
Option Strict On
Option Explicit On

Namespace My.Resources

    Friend Module Resources

        Private Function Flusso(ByVal nome As String) As Global.System.IO.Stream
            Return GetType(Resources).Assembly.GetManifestResourceStream(nome)
        End Function

        Private Function Immagine(ByVal nome As String) As Global.System.Drawing.Bitmap
            Return New Global.System.Drawing.Bitmap(Flusso(nome & ".png"))
        End Function

        Friend ReadOnly Property RW() As Global.System.Drawing.Icon
            Get
                Return New Global.System.Drawing.Icon(Flusso("RW.ico"))
            End Get
        End Property

        Friend ReadOnly Property splashRW() As Global.System.Drawing.Bitmap
            Get
                Return Immagine("splashRW")
            End Get
        End Property

        Friend ReadOnly Property Scritta_EBAU4() As Global.System.Drawing.Bitmap
            Get
                Return Immagine("Scritta_EBAU4")
            End Get
        End Property

        Friend ReadOnly Property logoNegTrasp() As Global.System.Drawing.Bitmap
            Get
                Return Immagine("logoNegTrasp")
            End Get
        End Property

        Friend ReadOnly Property controterra() As Global.System.Drawing.Bitmap
            Get
                Return Immagine("controterra")
            End Get
        End Property

        Friend ReadOnly Property vespaio() As Global.System.Drawing.Bitmap
            Get
                Return Immagine("vespaio")
            End Get
        End Property

        Friend ReadOnly Property lanaRocciaRid() As Global.System.Drawing.Bitmap
            Get
                Return Immagine("lanaRocciaRid")
            End Get
        End Property
    End Module
End Namespace
