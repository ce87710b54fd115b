''' <summary>
'''     Class containing all possible command line parameters
''' </summary>
Public Class CommandLineArgumentsIntern
    ''' <summary>
    '''     Skips all forms
    ''' </summary>
    Public Const NoUI As String = "NoUI"

    ''' <summary>
    '''     Macht nur Sinn in Kombination mit /NoUI 
    '''     Das Formular prüft, ob offene Bestellungen an die Factory geschickt werden können.
    '''     Ist das der Fall werden sie automatisch versendet, anschließend wird es geschlossen.
    ''' </summary>
    Public Const ProcessMatrixOrder As String = "processmatrixorder"

    ''' <summary>
    '''     Âœffnen der Bestellung mit der angegebenen ID
    ''' </summary>
    Public Const OpenMatrixOrderID As String = "openmatrixorder"

    ''' <summary>
    '''     Âœffnen der Bestellung mit der angegebenen ID
    ''' </summary>
    Public Const OpenAxOrder As String = "openaxorder"

    ''' <summary>
    '''     Öffnet das Formular zum manuellen zurücksetzen des Schmierplans und der Matrix-Version
    ''' </summary>
    Public Const CheckOrder As String = "checkmatrixorder"

    ''' <summary>
    '''     Exportiert eine Matrixbestellung ins Factory-Excel-Format mit einem Parameter, der einen Pfad und Dateinamen (ohne Endung) angibt.
    '''     Beispiel:
    '''     /cmd="exportmatrixorderlines C:\temp\3141592"
    '''     Exportiert die Bestellung mit der ID 5 in die Dateien C:\temp\3141592_DE.xslx und C:\temp\3141592_GB.xslx.
    ''' </summary>
    Public Const ExportOrderLines As String = "exportmatrixorderlines"

    ''' <summary>
    '''     Öffnet den Browser mit einem Parameter, der die URL des aufzurufenden Ziels angibt.
    '''     Beispiel:
    '''     /cmd="openpdfbrowser http://www.codeproject.com/Articles/293346/Integrating-FireFox-WebBrowser-with-Csharp-Winfor"
    '''     Ruft codeproject.com in einer gesonderten Browserinstanz auf.
    ''' </summary>
    Public Const OpenPdfBrowser As String = "openpdfbrowser"

    ''' <summary>
    '''     Steuert den Start einer Funktion.
    '''     Die Funktion wird benannt als Parameter. Beispiel:
    '''     /cmd="func export2factory"
    '''     Wird der Parameter nicht angegeben, terminiert das Programm sofort. Nach Namen geprüft wird im Programmcode.
    ''' </summary>
    Public Const StartFunction As String = "func"

    ''' <summary>
    '''     Funktionsname von StartFunction. Öffnet das GUI um Teileexporte zu tätigen.
    ''' </summary>
    Public Const Export2Factory As String = "export2factory"

    ''' <summary>
    '''     Funktionsname von StartFunction. Öffnet das GUI um Textflächenexporte zu tätigen.
    ''' </summary>
    Public Const Export2Heimdal As String = "export2heimdal"

    ''' <summary>
    '''     Funktionsname von StartFunction. Öffnet das GUI um Kataloge zu exportieren.
    ''' </summary>
    Public Const Export2Cmatrix As String = "export2cmatrix"

    ''' <summary>
    '''     Funktionsname von StartFunction. Öffnet das GUI um Kataloge zu exportieren.
    ''' </summary>
    Public Const ImportAeFile As String = "importaefile"

    ''' <summary>
    '''     Funktionsname von StartFunction. Öffnet das GUI um Kataloge zu exportieren.
    ''' </summary>
    Public Const CreateRMA As String = "createrma"

    ''' <summary>
    '''     Funktionsoption von Funktion Export2Factory. Öffnet das Formularfeld für Artikelnummerneingabe.
    '''     Beispiel:
    '''     /cmd="func export2factory showscanform"
    ''' </summary>
    Public Const FuncOptionsShowScanForm As String = "showscanform"

    ''' <summary>
    '''     Funktionsoption von Funktion Export2Factory/CreateRMA. Öffnet das Formularfeld für die Änderung der Bestellung nach Factory Export.
    '''     Beispiel:
    '''     /cmd="func export2factory showaxprocessing"
    ''' </summary>
    Public Const FuncOptionsShowAXProcessing As String = "showaxprocessing"

    ''' <summary>
    '''     Funktionsoption von Funktion CreateRMA. Anzeige eines Fragefensters in einem neuen Prozeß.
    '''     Beispiel:
    '''     /cmd="func createrma showrueckfrage"
    ''' </summary>
    Public Const FuncOptionsShowRueckfrage As String = "showrueckfrage"
End Class
