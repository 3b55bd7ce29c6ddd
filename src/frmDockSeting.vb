Option Compare Text
Friend Class frmDockSeting

    ''' <summary>
    ''' Table whose docking panel options this dialog shows and changes.
    ''' </summary>
    Private m_Table As Table

End Class
