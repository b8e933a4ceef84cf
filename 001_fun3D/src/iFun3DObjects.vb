Imports Microsoft.DirectX.Direct3D
''' <summary>
''' Contract exposing progress and buffer-refresh events, two cGeometry properties and an untyped
''' parent.
''' </summary>
Public Interface IFun3DObject

    Event progressStart()
    Event progress(ByVal p As Integer, ByVal m As String)
    Event progressEnd()
    Event bufferRefreshed()

    Property geom() As cGeometry
    Property tgeom() As cGeometry
    ''' <summary>
    ''' Typed as Object, so callers must cast it themselves.
    ''' </summary>
    Property parent As Object
End Interface
Public Interface iFun3DScene
    Property Fun3DFileVersion() As Integer
End Interface
