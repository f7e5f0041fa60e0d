// Stand-in for the national borehole database's PCJupiterXL web service (client: the generated
// PCJupiterXLProd.PCJupiterXL contract in 003_DBUtilities): hosts the SOAP endpoint through SoapCore.
// dotnet PCJupiterXL.dll --urls http://127.0.0.1:5081 --Database <file.sqlite>
using SoapCore;
var builder = WebApplication.CreateBuilder(args);
builder.Logging.SetMinimumLevel(LogLevel.Warning);
builder.Services.AddSoapCore();
builder.Services.AddSingleton<IPCJupiterXL>(new PCJupiterXLService(builder.Configuration["Database"] ?? "jupiter.sqlite"));
var app = builder.Build();
((IApplicationBuilder)app).UseSoapEndpoint<IPCJupiterXL>("/miljoeportal.pcjupiterxl.1.0/PCJupiterXL", new SoapEncoderOptions(), SoapSerializer.XmlSerializer, caseInsensitivePath: true);
app.Run();
