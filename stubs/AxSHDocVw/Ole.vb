' Stand-in for the OLE interfaces by which a host hands the Internet Explorer control its client
' site and tells it of changed ambient properties (the download-control flags).
Namespace AxSHDocVw

    Public Interface IOleClientSite
        Sub SaveObject()
        Sub GetMoniker(ByVal dwAssign As Integer, ByVal dwWhichMoniker As Integer, ByRef ppmk As Object)
        Sub GetContainer(ByRef ppContainer As Object)
        Sub ShowObject()
        Sub OnShowWindow(ByVal fShow As Boolean)
        Sub RequestNewObjectLayout()
    End Interface

    Public Interface IOleObject
        Sub SetClientSite(ByVal pClientSite As IOleClientSite)
    End Interface

    Public Interface IOleControl
        Sub OnAmbientPropertyChange(ByVal dispID As Integer)
    End Interface

End Namespace
