' Stand-in for the type library of the DHTML Edit ActiveX control (DHTMLEDLib): its command
' enums with the control's numeric values and the DEInsertTableParam object of DECMD_INSERTTABLE.
Namespace DHTMLEDLib

    Public Enum DHTMLEDITCMDID
        DECMD_BOLD = 5000
        DECMD_COPY = 5002
        DECMD_CUT = 5003
        DECMD_DELETE = 5004
        DECMD_DELETECELLS = 5005
        DECMD_DELETECOLS = 5006
        DECMD_DELETEROWS = 5007
        DECMD_FINDTEXT = 5008
        DECMD_FONT = 5009
        DECMD_GETBACKCOLOR = 5010
        DECMD_GETBLOCKFMT = 5011
        DECMD_GETBLOCKFMTNAMES = 5012
        DECMD_GETFONTNAME = 5013
        DECMD_GETFONTSIZE = 5014
        DECMD_GETFORECOLOR = 5015
        DECMD_HYPERLINK = 5016
        DECMD_IMAGE = 5017
        DECMD_INDENT = 5018
        DECMD_INSERTCELL = 5019
        DECMD_INSERTCOL = 5020
        DECMD_INSERTROW = 5021
        DECMD_INSERTTABLE = 5022
        DECMD_ITALIC = 5023
        DECMD_JUSTIFYCENTER = 5024
        DECMD_JUSTIFYLEFT = 5025
        DECMD_JUSTIFYRIGHT = 5026
        DECMD_MERGECELLS = 5029
        DECMD_ORDERLIST = 5030
        DECMD_OUTDENT = 5031
        DECMD_PASTE = 5032
        DECMD_REDO = 5033
        DECMD_REMOVEFORMAT = 5034
        DECMD_SELECTALL = 5035
        DECMD_SETBACKCOLOR = 5042
        DECMD_SETFONTNAME = 5044
        DECMD_SETFONTSIZE = 5045
        DECMD_SETFORECOLOR = 5046
        DECMD_SPLITCELL = 5047
        DECMD_UNDERLINE = 5048
        DECMD_UNDO = 5049
        DECMD_UNLINK = 5050
        DECMD_UNORDERLIST = 5051
    End Enum

    Public Enum DHTMLEDITCMDF
        DECMDF_NOTSUPPORTED = 0
        DECMDF_DISABLED = 1
        DECMDF_ENABLED = 3
        DECMDF_LATCHED = 7
        DECMDF_NINCHED = 11
    End Enum

    Public Enum OLECMDEXECOPT
        OLECMDEXECOPT_DODEFAULT = 0
        OLECMDEXECOPT_PROMPTUSER = 1
        OLECMDEXECOPT_DONTPROMPTUSER = 2
        OLECMDEXECOPT_SHOWHELP = 3
    End Enum

    ''' <summary>The table description that DECMD_INSERTTABLE takes.</summary>
    <System.Runtime.InteropServices.ProgId("DEInsertTableParam.DEInsertTableParam")>
    Public Class DEInsertTableParam
        Public Property NumRows As Integer = 1
        Public Property NumCols As Integer = 1
        Public Property TableAttrs As String = ""
        Public Property CellAttrs As String = ""
        Public Property Caption As String = ""
    End Class

End Namespace
