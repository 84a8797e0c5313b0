''' <summary>
''' The folio number is taken as a String, so leading zeros and separators stay intact.
''' </summary>
Public Interface IScrapeTool
    ''' <summary>
    ''' Expects to start scrape and return data to UI and return when
    ''' scrape has been completed
    ''' </summary>
    ''' <param name="FolioNumber"></param>
    ''' <returns>
    ''' Return the folio data object that contains names, parcel, address, valuations
    ''' </returns>
    Function GetData(ByVal FolioNumber As String) As FolioData

End Interface
