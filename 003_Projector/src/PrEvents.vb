' Holds three shared events, each reporting with a Boolean whether a screen capture, a region
' capture or a window selection finished. The raise methods fire them with no instance needed. The
' design methods set the one listener to call next: each first unsubscribes every listener from
' its fixed list, then adds the delegate it was given.
Imports Microsoft.Win32

Partial Public Class PrEvents

    ''' <summary>
    ''' Shared events have one subscriber list for the whole process, so whatever a design method
    ''' wires here stays in force for every later raise until another design call replaces it.
    ''' </summary>
    Public Shared Event CaptureScreenReady(ByVal worked As Boolean)
    Public Shared Event CaptureRegionReady(ByVal worked As Boolean)
    Public Shared Event SelectedWindowReady(ByVal worked As Boolean)

    Public Shared Sub raiseCaptureScreenReady(ByVal w As Boolean)
        RaiseEvent CaptureScreenReady(w)
    End Sub
    Public Shared Sub raiseCaptureRegionReady(ByVal w As Boolean)
        RaiseEvent CaptureRegionReady(w)
    End Sub
    Public Shared Sub raiseSelectedWindowReady(ByVal w As Boolean)
        RaiseEvent SelectedWindowReady(w)
    End Sub

    ''' <summary>
    ''' Clearing the listed handlers first stops a listener set earlier from running next to the new
    ''' one on the same raise. For example, imagePreviewShow and doCrop would otherwise both react
    ''' to one capture.
    ''' </summary>
    Public Shared Sub designCaptureScreenReadyHandler(ByVal d As CaptureScreenReadyEventHandler)
        removeAllCaptureScreenReadyHandlers()
        AddHandler CaptureScreenReady, d
    End Sub
    Public Shared Sub designCaptureRegionReadyHandler(ByVal d As CaptureRegionReadyEventHandler)
        removeAllCaptureRegionReadyHandlers()
        AddHandler CaptureRegionReady, d
    End Sub
    Public Shared Sub designSelectedWindowReadyHandler(ByVal d As SelectedWindowReadyEventHandler)
        removeAllSelectedWindowReadyHandlers()
        AddHandler SelectedWindowReady, d
    End Sub
    ''' <summary>
    ''' Unsubscribing a method that is not subscribed does nothing in VB, so these can run even when
    ''' no listener is attached.
    ''' </summary>
    Public Shared Sub removeAllCaptureScreenReadyHandlers()
        RemoveHandler CaptureScreenReady, AddressOf imagePreviewShow
        RemoveHandler CaptureScreenReady, AddressOf doCrop
        RemoveHandler CaptureScreenReady, AddressOf myRegionSelector.startSelection
    End Sub
    Public Shared Sub removeAllCaptureRegionReadyHandlers()
        RemoveHandler CaptureRegionReady, AddressOf projectRegion
        RemoveHandler CaptureRegionReady, AddressOf doCrop
    End Sub
    Public Shared Sub removeAllSelectedWindowReadyHandlers()
        RemoveHandler SelectedWindowReady, AddressOf capturePointedWindow
        RemoveHandler SelectedWindowReady, AddressOf projectPointedWindow
    End Sub

End Class
