''' <summary>
''' Holds the loaded Settings and the current Project; the partial files add lookups, macro notes
''' and persistence, all working on m_Settings.
''' </summary>
Public Class AppSettings

  Public m_Settings As Settings = Nothing
  Public m_Project As Project

  ''' <summary>
  ''' Copies each default into the project's inner Project, so m_Settings must be loaded first or
  ''' this throws NullReferenceException.
  ''' </summary>
  Public Sub InitFromSettings(ByVal proj As PICPAL.AppProject)
    proj.m_Project.ImageSize = m_Settings.DefaultImageSize
    proj.m_Project.CreateZip = m_Settings.DefaultCreateZip
    proj.m_Project.AutoRename = m_Settings.DefaultAutoRename
    proj.m_Project.AddImageSizetoFileName = m_Settings.DefaultAddImageSizetoFileName
    proj.m_Project.CreatePDF = m_Settings.DefaultCreatePDF
    proj.m_Project.AddFileNamestoPDF = m_Settings.DefaultAddFileNamestoPDF
    proj.m_Project.PicturesPerPagePDF = m_Settings.DefaultPicturesPerPagePDF
    proj.m_Project.CompanyName = m_Settings.DefaultCompanyName
  End Sub

End Class
