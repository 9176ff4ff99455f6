// ADODB stand-in: the ADO enums the program names (ADO's own numbers), over System.Data.SqlClient
namespace ADODB
{
    public enum ConnectModeEnum { adModeReadWrite = 3 }
    public enum CursorLocationEnum { adUseClient = 3 }
    public enum CursorTypeEnum { adOpenKeyset = 1, adOpenStatic = 3 }
    public enum LockTypeEnum { adLockReadOnly = 1, adLockPessimistic = 2, adLockOptimistic = 3 }
    public enum CommandTypeEnum { adCmdText = 1 }
    public enum ObjectStateEnum { adStateClosed = 0, adStateOpen = 1 }
    public enum DataTypeEnum { adInteger = 3, adDouble = 5, adDBTimeStamp = 135, adVarChar = 200, adVarWChar = 202 }
    public enum ParameterDirectionEnum { adParamInput = 1 }
}
