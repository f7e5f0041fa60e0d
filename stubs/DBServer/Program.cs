// Stand-in for the maker's database web service (DBServer.asmx, client wwwDBServer.Service):
// hosts the SOAP endpoint on ASP.NET Core through SoapCore.
// dotnet DBServer.dll --urls http://127.0.0.1:5080 --DataFolder <folder of <DBShort>.sqlite files>
using SoapCore;
var builder = WebApplication.CreateBuilder(args);
builder.Logging.SetMinimumLevel(LogLevel.Warning);
builder.Services.AddSoapCore();
builder.Services.AddSingleton<IDBService>(new DBService(builder.Configuration["DataFolder"] ?? "data"));
var app = builder.Build();
foreach (var path in new[] { "/DBServer.asmx", "/Service.asmx" })
    ((IApplicationBuilder)app).UseSoapEndpoint<IDBService>(path, new SoapEncoderOptions(), SoapSerializer.XmlSerializer, caseInsensitivePath: true);
app.Run();
