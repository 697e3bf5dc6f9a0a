''' <summary>What the user wants to do next, after the results are shown.</summary>
Public Enum ResultsAction
    ''' <summary>
    ''' Zero value; RunSession quits on this or any unlisted value.
    ''' </summary>
    Close
    Adjust
    OpenAnother
End Enum
