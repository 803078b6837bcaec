''' <summary>
''' Shared table of 51 pictures, indexed by BlockImage.ImageType values 0–50.
''' </summary>
Module modGlobal
    Public glBlockImages(50) As System.Drawing.Image
End Module
