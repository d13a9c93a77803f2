Imports System.IO

Public Class CrystalAddOns

    ''' <summary>
    ''' Builds a one-row table named Images that holds the whole file as a byte array for a report
    ''' to bind to. A missing file throws.
    ''' </summary>
    Public Shared Function ImageTable(ByVal ImageFile As String) As DataTable
        Dim dt As New DataTable
        dt.TableName = "Images"
        dt.Columns.Add("Images", Type.GetType("System.Byte[]"))

        ' Read the file and convert it to Byte.
        Dim fs As New FileStream(ImageFile, FileMode.Open, FileAccess.Read, FileShare.Read)
        Dim br As New BinaryReader(fs)

        Dim dr As DataRow = dt.NewRow
        ' CInt throws OverflowException for files larger than Integer.MaxValue bytes.
        dr(0) = br.ReadBytes(CInt(br.BaseStream.Length))
        dt.Rows.Add(dr)

        br = Nothing
        fs.Close()
        fs = Nothing

        ' Return the table holding the image data.
        Return dt

    End Function

End Class
