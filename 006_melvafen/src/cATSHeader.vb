Imports atscommon

''' <summary>
''' Holds the values of a file header as plain public fields with no logic; layoutdata is a fixed
''' array of sixteen Int16 entries, indices 0 to 15.
''' </summary>
Public Class cATSHeader

    Public isencrypted As Boolean
    Public isdewarping As Boolean
    Public multiplemode As Integer

    Public samplecount As Integer
    Public layoutmode As Integer
    Public layoutsize As Integer
    Public layoutdata(15) As Int16
    Public dewarpinfodata As Byte()

    Public signatureoffset As Int64
    Public signaturesize As Integer
    Public signaturedata As Byte()

    Public filesize As Long
    Public mediaoffset As Integer

End Class
