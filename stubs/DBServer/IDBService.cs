// Stand-in for the maker's database web service (DBServer.asmx): the SOAP contract that the
// program's ASMX client wwwDBServer.Service (003_DBUtilities/src/wwwDBServer) calls, with the
// same operation and parameter names, namespace http://tempuri.org/ and ASMX result names.
using System.Data;
using System.ServiceModel;
using System.Xml.Serialization;

[ServiceContract(Namespace = "http://tempuri.org/", Name = "Service")]
public interface IDBService
{
    [OperationContract(Action = "http://tempuri.org/GetDS")]
    [return: XmlElement("GetDSResult")]
    DataSet GetDS(string DBShort, string Username, string Password, string SQL, ref string ErrMessage);

    [OperationContract(Action = "http://tempuri.org/GetDS2")]
    [return: XmlElement("GetDS2Result")]
    DataSet GetDS2(string DBShort, string Username, string Password, string UserId, string SQL, ref string ErrMessage);

    [OperationContract(Action = "http://tempuri.org/GetDS3")]
    [return: XmlElement("GetDS3Result")]
    DataSet GetDS3(string DBShort, string Token, string SQL, ref string ErrMessage);

    [OperationContract(Action = "http://tempuri.org/PutDS")]
    [return: XmlElement("PutDSResult")]
    bool PutDS(string DBShort, string Username, string Password, DataSetParam DS, string SQLUpdate, ref string ErrMessage, ref int[] ReturnIdentity);

    [OperationContract(Action = "http://tempuri.org/PutDS2")]
    [return: XmlElement("PutDS2Result")]
    bool PutDS2(string DBShort, string Username, string Password, string UserId, DataSetParam DS, string SQLUpdate, ref string ErrMessage, ref int[] ReturnIdentity);

    [OperationContract(Action = "http://tempuri.org/PutDS3")]
    [return: XmlElement("PutDS3Result")]
    bool PutDS3(string DBShort, string Username, string Password, string UserId, DataSetParam DS, ref string ErrMessage);

    [OperationContract(Action = "http://tempuri.org/PutDS4")]
    [return: XmlElement("PutDS4Result")]
    bool PutDS4(string DBShort, string Token, DataSetParam DS, string SQLUpdate, ref string ErrMessage, ref int[] ReturnIdentity);

    [OperationContract(Action = "http://tempuri.org/ExecuteSQL")]
    [return: XmlElement("ExecuteSQLResult")]
    object ExecuteSQL(string DBShort, string Username, string Password, string SQL, ref string ErrMessage);

    [OperationContract(Action = "http://tempuri.org/ExecuteSQL2")]
    [return: XmlElement("ExecuteSQL2Result")]
    object ExecuteSQL2(string DBShort, string Username, string Password, string UserId, string SQL, ref string ErrMessage);

    [OperationContract(Action = "http://tempuri.org/ExecuteSQL3")]
    [return: XmlElement("ExecuteSQL3Result")]
    object ExecuteSQL3(string DBShort, string Token, string SQL, ref string ErrMessage);

    [OperationContract(Action = "http://tempuri.org/GetVal")]
    [return: XmlElement("GetValResult")]
    object GetVal(string DBShort, string Username, string Password, string SQL, ref string ErrMessage);

    [OperationContract(Action = "http://tempuri.org/GetVal2")]
    [return: XmlElement("GetVal2Result")]
    object GetVal2(string DBShort, string Username, string Password, string UserId, string SQL, ref string ErrMessage);

    [OperationContract(Action = "http://tempuri.org/GetVal3")]
    [return: XmlElement("GetVal3Result")]
    object GetVal3(string DBShort, string Token, string SQL, ref string ErrMessage);

    [OperationContract(Action = "http://tempuri.org/GetDBList")]
    [return: XmlElement("GetDBListResult")]
    DataSet GetDBList();

    [OperationContract(Action = "http://tempuri.org/GetToken")]
    [return: XmlElement("GetTokenResult")]
    string GetToken(string DBShort, Guid CompanyId, string CompanyName, string CompanyCode, Guid UserId, string UserName, string UserMail);
}
