''' <summary>
''' Structure members default to Public, so callers read these labels as InputFormats.MP4_HD720
''' without an instance.
''' </summary>
Public Structure InputFormats
    ''' <summary>
    ''' A VB Structure needs at least one instance field, and constants are shared, so this field
    ''' only lets the type compile.
    ''' </summary>
    Dim x As Boolean
    Const KEEP_SAME As String = "keep same"
    Const MP4_HighRes As String = "MP4 HighRes (> 1080p)" '>1080p
    Const MP4_HD1080Stereo3D As String = "MP4 HD 1080p Stereo 3D" '1080p Stereo 3D
    Const MP4_HD1080 As String = "MP4 HD 1080p" 'HD 1080p
    Const HD720_Stereo3D As String = "HD 720p Stereo 3D" '720p Stereo 3D
    Const MP4_HD720 As String = "MP4 HD 720p" 'HD 720p
    Const MP4_Large_Stereo3D As String = "MP4 Large 480p Stereo 3D" '480p Stereo 3D
    Const MP4_Medium_Stereo3D As String = "MP4 Medium 360p Stereo 3D" '360p Stereo 3D
    Const MP4_Medium As String = "MP4 Medium 360p" '360p

    Const WebM_HD720_Stereo3D As String = "WebM HD 720p Stereo 3D" ' 720p Stereo 3D
    Const WebM_HD720 As String = "WebM HD 720p" 'HD 720p
    Const WebM_Large_Stereo3D As String = "WebM Large 480p Stereo 3D" '480p Stereo 3D
    Const WebM_Large As String = "WebM Large 480p" '480p
    Const WebM_Medium_Stereo3D As String = "WebM Medium 360p Stereo 3D" '360p Stereo 3D
    Const WebM_Medium As String = "WebM Medium 360p" '360p

    Const FLV_Large As String = "FLV Large 480p"
    Const FLV_Medium As String = "FLV Medium 360p"
    Const FLV_Small As String = "FLV Small 240p"

    Const Small_3GP As String = "3GP Small(smartphones)"
End Structure

Public Structure ProgressItems
    ''' <summary>
    ''' Only satisfies the same one-instance-field rule as InputFormats.
    ''' </summary>
    Dim x As Boolean
    Const QUEUE As String = "Queue"
    Const DOWNLOAD As String = "Download"
    Const CONVERSION As String = "Conversion"
End Structure
