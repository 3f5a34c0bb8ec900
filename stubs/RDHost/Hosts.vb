' Stand-in for the outside RDHost assembly (the 25 host classes of RDHost), written from the
' program's callers. Each host only differs in its name
' (a config key: keep it stable), the domains its links use and its default parallel maximum
' (0 = one download at a time); the download itself is DGeneral.Descargar.

Namespace RDHost

    Public Class DescargaMega
        Inherits DGeneral
        Public Sub New(ByVal o As DatosOpciones)
            MyBase.New(o, "megaupload", "megaupload\.com")
        End Sub
    End Class

    Public Class DescargarRapid
        Inherits DGeneral
        Public Sub New(ByVal o As DatosOpciones)
            MyBase.New(o, "rapid", "rapidshare\.com")
        End Sub
    End Class

    Public Class DescargaMedia
        Inherits DGeneral
        Public Sub New(ByVal o As DatosOpciones)
            MyBase.New(o, "mediafire", "mediafire\.com", 3)
        End Sub
    End Class

    Public Class Descarga4Shared
        Inherits DGeneral
        Public Sub New(ByVal o As DatosOpciones)
            MyBase.New(o, "4shared", "4shared\.com")
        End Sub
    End Class

    Public Class DescargarEShare
        Inherits DGeneral
        Public Sub New(ByVal o As DatosOpciones)
            MyBase.New(o, "easyshare", "easy-share\.com")
        End Sub
    End Class

    Public Class DescargaGigasize
        Inherits DGeneral
        Public Sub New(ByVal o As DatosOpciones)
            MyBase.New(o, "gigasize", "gigasize\.com")
        End Sub
    End Class

    Public Class DescargaHotfile
        Inherits DGeneral
        Public Sub New(ByVal o As DatosOpciones)
            MyBase.New(o, "hotfile", "hotfile\.com")
        End Sub
    End Class

    Public Class DescargaDepositFile
        Inherits DGeneral
        Public Sub New(ByVal o As DatosOpciones)
            MyBase.New(o, "depositfiles", "depositfiles\.com")
        End Sub
    End Class

    Public Class DescargaZShare
        Inherits DGeneral
        Public Sub New(ByVal o As DatosOpciones)
            MyBase.New(o, "zshare", "zshare\.net", 3)
        End Sub
    End Class

    Public Class DescargarNetload
        Inherits DGeneral
        Public Sub New(ByVal o As DatosOpciones)
            MyBase.New(o, "netload", "netload\.in")
        End Sub
    End Class

    Public Class DescargaUploading
        Inherits DGeneral
        Public Sub New(ByVal o As DatosOpciones)
            MyBase.New(o, "uploading", "uploading\.com")
        End Sub
    End Class

    Public Class DescargarFilef
        Inherits DGeneral
        Public Sub New(ByVal o As DatosOpciones)
            MyBase.New(o, "filefactory", "filefactory\.com")
        End Sub
    End Class

    Public Class DescargaStorageto
        Inherits DGeneral
        Public Sub New(ByVal o As DatosOpciones)
            MyBase.New(o, "storageto", "storage\.to")
        End Sub
    End Class

    Public Class DescargaSendSpace
        Inherits DGeneral
        Public Sub New(ByVal o As DatosOpciones)
            MyBase.New(o, "sendspace", "sendspace\.com")
        End Sub
    End Class

    Public Class DescargaUploaded
        Inherits DGeneral
        Public Sub New(ByVal o As DatosOpciones)
            MyBase.New(o, "uploaded", "uploaded\.to")
        End Sub
    End Class

    Public Class DFreakshare
        Inherits DGeneral
        Public Sub New(ByVal o As DatosOpciones)
            MyBase.New(o, "freakshare", "freakshare\.net")
        End Sub
    End Class

    Public Class DBadongo
        Inherits DGeneral
        Public Sub New(ByVal o As DatosOpciones)
            MyBase.New(o, "badongo", "badongo\.com")
        End Sub
    End Class

    Public Class DescargaMegaporn
        Inherits DGeneral
        Public Sub New(ByVal o As DatosOpciones)
            MyBase.New(o, "megarp", "megaporn\.com|megarotic\.com")
        End Sub
    End Class

    Public Class DescargaZiddu
        Inherits DGeneral
        Public Sub New(ByVal o As DatosOpciones)
            MyBase.New(o, "ziddu", "ziddu\.com", 2)
        End Sub
    End Class

    Public Class DescargaX7
        Inherits DGeneral
        Public Sub New(ByVal o As DatosOpciones)
            MyBase.New(o, "x7", "x7\.to")
        End Sub
    End Class

    Public Class Descargaletitbit
        Inherits DGeneral
        Public Sub New(ByVal o As DatosOpciones)
            MyBase.New(o, "letitbit", "letitbit\.net")
        End Sub
    End Class

    Public Class descargamegashares
        Inherits DGeneral
        Public Sub New(ByVal o As DatosOpciones)
            MyBase.New(o, "megashares", "megashares\.com")
        End Sub
    End Class

    Public Class DescargaZippyshare
        Inherits DGeneral
        Public Sub New(ByVal o As DatosOpciones)
            MyBase.New(o, "zippyshare", "zippyshare\.com", 3)
        End Sub
    End Class

    Public Class Descarga2shared
        Inherits DGeneral
        Public Sub New(ByVal o As DatosOpciones)
            MyBase.New(o, "2shared", "2shared\.com")
        End Sub
    End Class

    Public Class DescargaEgoshare
        Inherits DGeneral
        Public Sub New(ByVal o As DatosOpciones)
            MyBase.New(o, "egoshare", "egoshare\.com")
        End Sub
    End Class

End Namespace
