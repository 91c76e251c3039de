// CalritroServices: a plain stand-in for the Calritro web services (wsMain.asmx, the
// Calritro.View.Common.wsXxx services and callarel's wsi, wsPay, wsS and VoucherMeService).
// The real server, with its own database, is not part of this repository. This one listens on
// 127.0.0.1 and answers every SOAP 1.1 method of the client's proxy classes from the tables in
// data.xml, so that the program can start; it holds no licence and makes none.
//
// Usage: CalritroServices.exe PORT [DIRECTORY ...]
// The proxy classes are found by reflection in the assemblies beside this program and in the
// directories given, so a method added to a proxy needs no change here.
using System;
using System.Collections.Generic;
using System.Data;
using System.IO;
using System.IO.Compression;
using System.Linq;
using System.Net;
using System.Reflection;
using System.Runtime.Serialization.Formatters.Binary;
using System.Text;
using System.Threading;
using System.Web.Services.Protocols;
using System.Xml;
using System.Xml.Serialization;

namespace CalritroServices
{
    public class Server
    {
        private const string SoapNamespace = "http://schemas.xmlsoap.org/soap/envelope/";

        private readonly DataSet heldData = new DataSet();
        private readonly Dictionary<string, List<MethodInfo>> methodsByAction = new Dictionary<string, List<MethodInfo>>();
        private readonly Dictionary<MethodInfo, XmlSerializer[]> serializers = new Dictionary<MethodInfo, XmlSerializer[]>();
        private readonly HashSet<string> scannedAssemblies = new HashSet<string>();
        private HttpListener listener;

        /// <summary>Loads the held tables from dataFile and the proxy methods from the assemblies in proxyDirectories.</summary>
        public Server(string dataFile, IEnumerable<string> proxyDirectories)
        {
            heldData.ReadXml(dataFile, XmlReadMode.ReadSchema);
            foreach (string directory in proxyDirectories)
                foreach (string file in Directory.GetFiles(directory, "*.dll").Concat(Directory.GetFiles(directory, "*.exe")))
                    LoadProxies(file);
        }

        public int MethodCount
        {
            get { return methodsByAction.Values.Sum(list => list.Count); }
        }

        public void Start(int port)
        {
            listener = new HttpListener();
            listener.Prefixes.Add("http://127.0.0.1:" + port + "/");
            listener.Start();
            new Thread(() =>
            {
                while (listener.IsListening)
                {
                    HttpListenerContext context;
                    try { context = listener.GetContext(); }
                    catch (Exception) { return; }
                    ThreadPool.QueueUserWorkItem(state => Answer(context));
                }
            }) { IsBackground = true }.Start();
        }

        public void Stop()
        {
            listener.Close();
        }

        private void LoadProxies(string file)
        {
            Type[] types;
            try
            {
                Assembly assembly = Assembly.LoadFrom(file);
                if (!scannedAssemblies.Add(assembly.FullName) || !assembly.GetReferencedAssemblies().Any(name => name.Name == "System.Web.Services")) return;
                types = assembly.GetTypes();
            }
            catch (ReflectionTypeLoadException ex) { types = ex.Types.Where(type => type != null).ToArray(); }
            catch (Exception) { return; }
            foreach (Type type in types)
            {
                try
                {
                    if (!typeof(SoapHttpClientProtocol).IsAssignableFrom(type)) continue;
                    foreach (MethodInfo method in type.GetMethods(BindingFlags.Public | BindingFlags.Instance | BindingFlags.DeclaredOnly))
                    {
                        var soapMethod = method.GetCustomAttribute<SoapDocumentMethodAttribute>();
                        if (soapMethod == null) continue;
                        if (!methodsByAction.TryGetValue(soapMethod.Action, out List<MethodInfo> list))
                            methodsByAction[soapMethod.Action] = list = new List<MethodInfo>();
                        list.Add(method);
                    }
                }
                catch (Exception) { }
            }
        }

        private void Answer(HttpListenerContext context)
        {
            string action = (context.Request.Headers["SOAPAction"] ?? "").Trim('"');
            byte[] answer;
            try
            {
                var request = new XmlDocument();
                request.Load(context.Request.InputStream);
                XmlElement body = request.DocumentElement.ChildNodes.OfType<XmlElement>().First(element => element.LocalName == "Body");
                XmlElement call = body.ChildNodes.OfType<XmlElement>().First();
                answer = Call(Path.GetFileNameWithoutExtension(context.Request.Url.AbsolutePath), action, call);
            }
            catch (Exception ex)
            {
                Console.WriteLine("fault " + action + ": " + ex.Message);
                context.Response.StatusCode = 500;
                answer = Envelope(writer =>
                {
                    writer.WriteStartElement("soap", "Fault", SoapNamespace);
                    writer.WriteElementString("faultcode", "soap:Server");
                    writer.WriteElementString("faultstring", ex.Message);
                    writer.WriteEndElement();
                });
            }
            context.Response.ContentType = "text/xml; charset=utf-8";
            context.Response.ContentLength64 = answer.Length;
            context.Response.OutputStream.Write(answer, 0, answer.Length);
            context.Response.Close();
        }

        private byte[] Call(string service, string action, XmlElement call)
        {
            if (!methodsByAction.TryGetValue(action, out List<MethodInfo> candidates))
                throw new InvalidOperationException("No proxy method has the SOAPAction " + action);
            // Where proxies of several versions share an action, the one whose parameters the request names best wins.
            var sentNames = new HashSet<string>(call.ChildNodes.OfType<XmlElement>().Select(element => element.LocalName));
            MethodInfo method = candidates.OrderByDescending(candidate => candidate.GetParameters().Count(parameter => sentNames.Contains(parameter.Name)))
                                          .ThenBy(candidate => candidate.GetParameters().Length).First();
            ParameterInfo[] parameters = method.GetParameters();
            XmlSerializer[] pair = Serializers(method, parameters);
            object[] sent = (object[])pair[0].Deserialize(new XmlNodeReader(call));

            var values = new Dictionary<ParameterInfo, object>();
            int index = 0;
            foreach (ParameterInfo parameter in parameters)
                values[parameter] = parameter.IsOut ? Empty(parameter.ParameterType.GetElementType()) : sent[index++];
            Console.WriteLine(service + " " + method.Name + " " +
                              string.Join(" ", parameters.Where(parameter => !parameter.IsOut).Select(parameter => parameter.Name + "=" + Show(values[parameter]))));

            object result;
            lock (heldData)
            {
                DataSet sentData = values.Values.OfType<DataSet>().FirstOrDefault();
                foreach (DataSet data in values.Values.OfType<DataSet>()) MergeIntoHeld(data);
                if (method.Name == "EmployeeLoginWithLocking")
                    result = EmployeeLogin(values);
                else if (method.ReturnType == typeof(DataSet))
                    result = sentData ?? TablesNamedIn(method.Name);
                else if (method.ReturnType == typeof(byte[]))
                    result = Compress(TablesNamedIn(method.Name));
                else
                    result = HeldValue(method.Name.StartsWith("Get") ? method.Name.Substring(3) : method.Name, method.ReturnType) ?? Empty(method.ReturnType);
            }

            var answered = new List<object>();
            if (method.ReturnType != typeof(void)) answered.Add(result);
            answered.AddRange(parameters.Where(parameter => parameter.ParameterType.IsByRef).Select(parameter => values[parameter]));
            return Envelope(writer => pair[1].Serialize(writer, answered.ToArray()));
        }

        /// <summary>Checks the user name and encoded password against tblEmployee; on a match answers every held table,
        /// and each ByRef value named like a column of the employee row (employeeID, serviceTimeOut, userProfileID) takes its value.</summary>
        private byte[] EmployeeLogin(Dictionary<ParameterInfo, object> values)
        {
            Func<string, object> sent = name => values.First(pair => string.Equals(pair.Key.Name, name, StringComparison.OrdinalIgnoreCase)).Value;
            DataRow employee = heldData.Tables["tblEmployee"].Rows.Cast<DataRow>()
                .FirstOrDefault(row => Equals(row["UserName"], sent("username")) && Equals(row["Password"], sent("password")));
            if (employee == null) return null;
            foreach (ParameterInfo parameter in values.Keys.ToList())
                if (parameter.ParameterType.IsByRef && employee.Table.Columns.Contains(parameter.Name))
                    values[parameter] = Convert.ChangeType(employee[parameter.Name], parameter.ParameterType.GetElementType());
            return Compress(heldData);
        }

        /// <summary>A simple value the held tables name: the first row's column of the method's name less its Get prefix
        /// (GetServiceTimeout: ServiceTimeout), so that a setting the client must not take as empty comes from data.xml.</summary>
        private object HeldValue(string columnName, Type type)
        {
            if (type.IsEnum || !typeof(IConvertible).IsAssignableFrom(type)) return null;
            DataTable table = heldData.Tables.Cast<DataTable>().FirstOrDefault(held => held.Columns.Contains(columnName) && held.Rows.Count > 0);
            if (table == null || table.Rows[0].IsNull(columnName)) return null;
            return Convert.ChangeType(table.Rows[0][columnName], type);
        }

        /// <summary>Merges the sent tables; like a database, a table already held keeps its columns (a form's display columns are dropped).</summary>
        private void MergeIntoHeld(DataSet data)
        {
            try
            {
                foreach (DataTable table in data.Tables)
                    heldData.Merge(table, false, heldData.Tables.Contains(table.TableName) ? MissingSchemaAction.Ignore : MissingSchemaAction.Add);
                heldData.AcceptChanges();
            }
            catch (Exception ex)
            {
                heldData.RejectChanges();
                Console.WriteLine("merge skipped: " + ex.Message);
            }
        }

        /// <summary>The held tables whose name, less its tbl prefix, occurs in the method's name (SiteListNew: tblSite),
        /// and those whose extended property "Methods" names the method among others ("LeadDataList,LeadList").</summary>
        private DataSet TablesNamedIn(string methodName)
        {
            var answer = new DataSet(heldData.DataSetName);
            foreach (DataTable table in heldData.Tables)
                if (table.TableName.StartsWith("tbl") && methodName.Contains(table.TableName.Substring(3))
                    || ((table.ExtendedProperties["Methods"] as string) ?? "").Split(',').Contains(methodName))
                    answer.Tables.Add(table.Copy());
            return answer;
        }

        /// <summary>The format the client's DecompressDataSet reads: a Deflate stream over the DataSet in binary remoting format.</summary>
        public static byte[] Compress(DataSet data)
        {
            DataSet copy = data.Copy();
            copy.RemotingFormat = SerializationFormat.Binary;
            var serialized = new MemoryStream();
            new BinaryFormatter().Serialize(serialized, copy);
            var compressed = new MemoryStream();
            using (var deflate = new DeflateStream(compressed, CompressionMode.Compress))
                deflate.Write(serialized.ToArray(), 0, (int)serialized.Length);
            return compressed.ToArray();
        }

        private static object Empty(Type type)
        {
            if (type == typeof(void)) return null;
            if (type == typeof(string)) return "";
            if (type.IsArray) return Array.CreateInstance(type.GetElementType(), 0);
            if (type.IsValueType) return Activator.CreateInstance(type);
            if (type == typeof(object) || type.IsAbstract) return null;
            ConstructorInfo constructor = type.GetConstructor(Type.EmptyTypes);
            if (constructor == null) return null;
            // An answer object's lists come back empty rather than missing.
            object instance = constructor.Invoke(null);
            foreach (PropertyInfo property in type.GetProperties().Where(property => property.PropertyType.IsArray && property.CanWrite && property.GetIndexParameters().Length == 0))
                property.SetValue(instance, Array.CreateInstance(property.PropertyType.GetElementType(), 0));
            return instance;
        }

        private static string Show(object value)
        {
            if (value == null) return "null";
            if (value is DataSet data) return "DataSet[" + string.Join(",", data.Tables.Cast<DataTable>().Select(table => table.TableName + "(" + table.Rows.Count + ")")) + "]";
            if (value is byte[] bytes) return "byte[" + bytes.Length + "]";
            return value.ToString();
        }

        /// <summary>The request and response serializers of a method, built the way the proxy builds its own:
        /// one member per parameter (ByRef ones answered after the return value), wrapped in the method's elements.</summary>
        private XmlSerializer[] Serializers(MethodInfo method, ParameterInfo[] parameters)
        {
            lock (serializers)
            {
                if (serializers.TryGetValue(method, out XmlSerializer[] pair)) return pair;
                var soapMethod = method.GetCustomAttribute<SoapDocumentMethodAttribute>();
                Func<ParameterInfo, XmlReflectionMember> member = parameter => new XmlReflectionMember
                {
                    MemberName = parameter.Name,
                    MemberType = parameter.ParameterType.IsByRef ? parameter.ParameterType.GetElementType() : parameter.ParameterType,
                    XmlAttributes = new XmlAttributes(parameter)
                };
                var requestMembers = parameters.Where(parameter => !parameter.IsOut).Select(member).ToArray();
                var responseMembers = parameters.Where(parameter => parameter.ParameterType.IsByRef).Select(member).ToList();
                if (method.ReturnType != typeof(void))
                    responseMembers.Insert(0, new XmlReflectionMember
                    {
                        MemberName = method.Name + "Result",
                        MemberType = method.ReturnType,
                        XmlAttributes = new XmlAttributes(method.ReturnTypeCustomAttributes)
                    });
                var importer = new XmlReflectionImporter();
                XmlMembersMapping request = importer.ImportMembersMapping(Or(soapMethod.RequestElementName, method.Name),
                    Or(soapMethod.RequestNamespace, "http://tempuri.org/"), requestMembers, true);
                XmlMembersMapping response = importer.ImportMembersMapping(Or(soapMethod.ResponseElementName, method.Name + "Response"),
                    Or(soapMethod.ResponseNamespace, "http://tempuri.org/"), responseMembers.ToArray(), true);
                pair = new[] { XmlSerializer.FromMappings(new XmlMapping[] { request })[0], XmlSerializer.FromMappings(new XmlMapping[] { response })[0] };
                serializers[method] = pair;
                return pair;
            }
        }

        private static string Or(string given, string otherwise)
        {
            return string.IsNullOrEmpty(given) ? otherwise : given;
        }

        private static byte[] Envelope(Action<XmlWriter> writeBody)
        {
            var stream = new MemoryStream();
            using (XmlWriter writer = XmlWriter.Create(stream, new XmlWriterSettings { Encoding = new UTF8Encoding(false) }))
            {
                writer.WriteStartDocument();
                writer.WriteStartElement("soap", "Envelope", SoapNamespace);
                writer.WriteStartElement("soap", "Body", SoapNamespace);
                writeBody(writer);
                writer.WriteEndElement();
                writer.WriteEndElement();
            }
            return stream.ToArray();
        }
    }

    public static class Program
    {
        public static void Main(string[] args)
        {
            string home = Path.GetDirectoryName(typeof(Program).Assembly.Location);
            var server = new Server(Path.Combine(home, "data.xml"), new[] { home }.Concat(args.Skip(1)));
            server.Start(int.Parse(args[0]));
            Console.WriteLine("CalritroServices stand-in on http://127.0.0.1:" + args[0] + "/ answering " + server.MethodCount + " proxy methods");
            Thread.Sleep(Timeout.Infinite);
        }
    }
}
