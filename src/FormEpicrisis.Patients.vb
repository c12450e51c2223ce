Partial Class FormEpicrisis
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Parameters are untyped, so calls on them are late-bound. Table_Name must be an object with a
    ''' DataSource property, such as a grid. Returns True once the grid is bound, and False after an
    ''' error message.
    ''' </summary>
    Public Function GetPacients(ByVal Dir_To_Connect_Pacients, ByVal SQL_SELECT_From_Table, ByVal Table_Name)

        ' Default table in DataBase 

        ' Arrange variable, set DataAdapter default object as nothing for test  
        Dim MyDataAdapter_Patients As FbDataAdapter = Nothing

        ' Create dataset objects for table in method level and 
        ' Firebird transaction to connect to DataBase
        Dim DSPacients As DataSet
        Dim MyFbTransactionPatients As FbTransaction

        ' The DataSet table is always named PACIENT, whatever the query selects. Fill and the
        ' DataSource lookup must use the same name.
        Dim MainGridDB_Table As String = "PACIENT"

        ' Connect to base
        Dim ConnectDB_Patients As FbConnection = New FbConnection(
          "data source=localhost; database=" & Dir_To_Connect_Pacients & "; charset=win1251; user id=surgeon; password=DB_PASSWORD")

        ' Create FbCommand Select from table "PACIENT" without condition
        Dim MyFbCommandFromPacients As FbCommand = New FbCommand(SQL_SELECT_From_Table)

        Try
            MyFbCommandFromPacients.Connection = ConnectDB_Patients
            ' Arrange new MyDataAdapter_Patients as SQL SELECT statement
            MyDataAdapter_Patients = New FbDataAdapter(MyFbCommandFromPacients)
        Catch ex As Exception
            ' If this step fails, the adapter stays Nothing. The Fill below then throws and
            ' returns False, so the user sees a second message.
            MsgBox(ex.Message + ", Error XFE01")
        End Try


        Try
            ' Create new DataSet as new DS in method level 
            DSPacients = New DataSet("MyDataSet")

            ' Open Connection and BeginTransaction on created Connection 
            ConnectDB_Patients.Open()
            ' A command run on a connection with an open local transaction must carry that
            ' transaction, or ADO.NET throws.
            MyFbTransactionPatients = ConnectDB_Patients.BeginTransaction()

            ' Arige Transaction connection parameters from FbCommand to open connect
            MyFbCommandFromPacients.Transaction = MyFbTransactionPatients

            ' Fill don DS in cache
            MyDataAdapter_Patients.Fill(DSPacients, MainGridDB_Table)

            ' Commit Transaction and leave Connection
            MyFbTransactionPatients.Commit()

            ConnectDB_Patients.Close()

            ' Set the grid's DataSource to the filled table
            Table_Name.DataSource = DSPacients.Tables(MainGridDB_Table)

            ' The filled DataTable is disconnected, so the grid keeps its rows after the
            ' connection is closed.
            Return True

        Catch ex As Exception
            ConnectDB_Patients.Close()
            MsgBox(ex.Message + My.Resources.MyStrings.ErrorXFE02_MsgBox)
            Return False

        End Try

    End Function

End Class
