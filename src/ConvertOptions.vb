''' <summary>
''' Plain data holder with no behaviour of its own: public fields carry source and target folders,
''' resize and PDF choices, zip and PDF flags, text details, rename text and a CompanyInfo.
''' </summary>
Public Class ConvertOptions
    Public s_FolderPath As String
    Public s_TargetFolder As String
    Public c_Resize As ResizeOption
    Public b_CreateZip As Boolean
    Public b_CreatePDF As Boolean
    Public c_PDFNoOfFiles As PDFOption
    Public s_ClaimNumber As String
    Public s_PolicyNumber As String
    Public s_InsuranceCarrier As String
    Public s_FullName As String
    Public s_Address As String
    Public s_City As String
    Public s_State As String
    Public s_Zip As String
    Public b_AddFileNamesToPdf As Boolean
    Public s_RenameText As String
    Public cmp_Company As CompanyInfo
End Class
