' Enumerations naming PDF file-count choices and preset image resize choices, numbered from zero.
Option Explicit On

Imports System.Drawing.Imaging
Public Enum PDFOption
    OneFile = 0
    TwoFiles = 1
    ThreeFiles = 2
    FourFiles = 3
    SixFiles = 4
End Enum

Public Enum ResizeOption
    NoResize = 0
    Size320by240 = 1
    Size640by480 = 2
    Size800by600 = 3
    Size1024by768 = 4
    Size1920by1080 = 5
End Enum
