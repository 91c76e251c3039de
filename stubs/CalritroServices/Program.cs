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

        private readonly DataSet heldData;
        private readonly Dictionary<string, List<MethodInfo>> methodsByAction = new Dictionary<string, List<MethodInfo>>();
        private readonly Dictionary<MethodInfo, XmlSerializer[]> serializers = new Dictionary<MethodInfo, XmlSerializer[]>();
        private readonly HashSet<string> scannedAssemblies = new HashSet<string>();
        /// <summary>The tables first held from a client's DataSet (a new dealer's tblCustomer): each row a record saved.</summary>
        private readonly HashSet<string> savedTables = new HashSet<string>();
        /// <summary>The IDs of the new records a client's save made, by table (a new user's EmployeeID in tblEmployee).</summary>
        private readonly Dictionary<string, HashSet<string>> savedRecords = new Dictionary<string, HashSet<string>>();
        /// <summary>The IDs of every record a client's save sent, new or edited, by table (a customer's edited address in tblAddress).</summary>
        private readonly Dictionary<string, HashSet<string>> sentRecords = new Dictionary<string, HashSet<string>>();
        /// <summary>The calls of each number series so far, by method and arguments (GetNextReference of an object type).</summary>
        private readonly Dictionary<string, long> numberSeries = new Dictionary<string, long>();
        private HttpListener listener;

        /// <summary>Loads the held tables from dataFile and the proxy methods from the assemblies in proxyDirectories.</summary>
        public Server(string dataFile, IEnumerable<string> proxyDirectories)
        {
            heldData = ReadData(dataFile);
            // Held rows are at rest, as a database's: a table the server fills answers them unchanged.
            heldData.AcceptChanges();
            foreach (string directory in proxyDirectories)
                foreach (string file in Directory.GetFiles(directory, "*.dll").Concat(Directory.GetFiles(directory, "*.exe")))
                    LoadProxies(file);
        }

        /// <summary>The held tables: dataFile's, and where it is data.xml, those of each data.*.xml beside it (an area's data), merged
        /// in name order: a table with a primary key takes their rows by key, others add them; new columns and Methods join in.</summary>
        public static DataSet ReadData(string dataFile)
        {
            var data = new DataSet();
            data.ReadXml(dataFile, XmlReadMode.ReadSchema);
            if (Path.GetFileName(dataFile) != "data.xml") return data;
            foreach (string file in Directory.GetFiles(Path.GetDirectoryName(Path.GetFullPath(dataFile)), "data.*.xml").OrderBy(name => name, StringComparer.Ordinal))
            {
                var area = new DataSet();
                area.ReadXml(file, XmlReadMode.ReadSchema);
                foreach (DataTable table in area.Tables)
                {
                    DataTable held = data.Tables[table.TableName];
                    string methods = held == null ? null : string.Join(",", new[] { held.ExtendedProperties["Methods"] as string, table.ExtendedProperties["Methods"] as string }.Where(list => !string.IsNullOrEmpty(list)));
                    data.Merge(table, false, MissingSchemaAction.Add);
                    // A key an area numbers as the client's new rows are (msdata:AutoIncrement: tblCreditCheck45's CreditCheckID) is so numbered in the held table too.
                    foreach (DataColumn column in table.Columns.Cast<DataColumn>().Where(column => column.AutoIncrement))
                    {
                        DataColumn numbered = data.Tables[table.TableName].Columns[column.ColumnName];
                        numbered.AutoIncrementSeed = column.AutoIncrementSeed;
                        numbered.AutoIncrementStep = column.AutoIncrementStep;
                        numbered.AutoIncrement = true;
                    }
                    if (!string.IsNullOrEmpty(methods)) held.ExtendedProperties["Methods"] = methods;
                    // Other properties an area gives a held table (Lists) or its columns (Path) join them too.
                    if (held != null)
                        foreach (var pair in new[] { Tuple.Create(table.ExtendedProperties, held.ExtendedProperties) }.Concat(table.Columns.Cast<DataColumn>()
                                     .Select(column => Tuple.Create(column.ExtendedProperties, held.Columns[column.ColumnName].ExtendedProperties))))
                            foreach (System.Collections.DictionaryEntry property in pair.Item1)
                                if (!pair.Item2.ContainsKey(property.Key)) pair.Item2[property.Key] = property.Value;
                }
                // An area's relations (msdata:Relationship: an imported row's tariff, tblProduct by its code, and that network's
                // connection definitions) join the held tables, for the columns it computes through them.
                Func<DataColumn[], DataColumn[]> heldColumns = columns => columns.Select(column => data.Tables[column.Table.TableName].Columns[column.ColumnName]).ToArray();
                foreach (DataRelation relation in area.Relations)
                    data.Relations.Add(relation.RelationName, heldColumns(relation.ParentColumns), heldColumns(relation.ChildColumns), false);
                // A column an area computes (msdata:Expression: tblImportData's ConnectedDate, as the insert holds the file's
                // ConnectionDate, its ConnectionDefinitionID) stays computed, which Mono's Merge leaves out.
                foreach (DataColumn column in area.Tables.Cast<DataTable>().SelectMany(table => table.Columns.Cast<DataColumn>()).Where(column => column.Expression != ""))
                    data.Tables[column.Table.TableName].Columns[column.ColumnName].Expression = column.Expression;
            }
            return data;
        }

        public int MethodCount
        {
            get { return methodsByAction.Values.Sum(list => list.Count); }
        }

        public void Start(int port)
        {
            // Addresses the data holds for this machine (127.0.0.1:8731, the default port) are the stand-in's own: they follow its port.
            foreach (DataTable table in heldData.Tables)
                foreach (DataColumn column in table.Columns.Cast<DataColumn>().Where(c => c.DataType == typeof(string)))
                    foreach (DataRow row in table.Rows.Cast<DataRow>().Where(r => r[column].ToString().Contains("127.0.0.1:8731")))
                        row[column] = row[column].ToString().Replace("127.0.0.1:8731", "127.0.0.1:" + port);
            heldData.AcceptChanges();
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
                    // An answer still being made when the server stops has no one to go to.
                    ThreadPool.QueueUserWorkItem(state => { try { Answer(context); } catch (ObjectDisposedException) { } });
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
                bool customerSave = method.Name.StartsWith("CustomerSave") && sentData != null && sentData.Tables.Contains("tblCustomer") &&
                                    sentData.Tables["tblCustomer"].Columns.Contains("CustomerID") && sentData.Tables["tblCustomer"].Rows.Count > 0;
                if (customerSave) NumberNewCustomer(sentData);
                var saved = new Dictionary<string, object>();
                var numbered = new Dictionary<string, Dictionary<string, int>>();
                int heldRows = 0;
                // A check (a method named ...Validate) or a lookup (...Find..., TariffProductFindProductClass) holds nothing of what it is sent.
                bool check = method.Name.EndsWith("Validate") || method.Name.Contains("Find");
                List<object> unpacked = values.Values.OfType<byte[]>().Select(Decompress).Where(data => data != null).ToList();
                List<DataSet> sentCompressed = unpacked.OfType<DataSet>().ToList();
                DataSet results = sentData == null ? null : Results(sentData, method.Name);
                if (!check && results == null)
                {
                    foreach (DataSet data in values.Values.OfType<DataSet>().Concat(sentCompressed))
                        heldRows += MergeIntoHeld(data, saved, numbered);
                    // Lines sent compressed inside a sent object (PriceBookSave's PriceBook.SellingPriceBookStructureByte) are held too.
                    var inObjects = new Dictionary<string, object>();
                    foreach (object value in values.Values.Where(value => value != null && !IsSimple(value.GetType()))) Flatten(value, "", inObjects);
                    foreach (string text in unpacked.Concat(inObjects.Values.OfType<byte[]>().Select(Decompress)).OfType<string>())
                        heldRows += HoldLines(text, method.Name);
                    // A held list of work to do whose DoneBy names the method that does it (tblShiftToBeBanked: UpdateBanking) no longer holds the rows
                    // the call sends to its table (by the list's first column), after a colon only those sent with that flag set (UpdateBanking:IsBanked).
                    foreach (DataTable list in heldData.Tables.Cast<DataTable>().Where(table => ((table.ExtendedProperties["DoneBy"] as string) ?? "").Split(':')[0] == method.Name))
                    {
                        string flag = ((string)list.ExtendedProperties["DoneBy"] + ":").Split(':')[1], key = list.Columns[0].ColumnName;
                        var done = new HashSet<string>(values.Values.OfType<DataSet>().Concat(sentCompressed).Select(data => data.Tables[list.TableName.TrimEnd("0123456789".ToCharArray())])
                            .Where(table => table != null && table.Columns.Contains(key) && (flag == "" || table.Columns.Contains(flag)))
                            .SelectMany(table => table.Select(flag == "" ? "" : flag + " = true")).Select(row => Convert.ToString(row[key]))
                            // (or the row an ID argument of that column's name names: CancelLayaway's SaleOrderID)
                            .Concat(values.Where(pair => pair.Key.Name == key && pair.Value is int).Select(pair => Convert.ToString(pair.Value))));
                        foreach (DataRow row in list.Select().Where(row => done.Contains(Convert.ToString(row[key]))).ToList()) list.Rows.Remove(row);
                    }
                    // A held column whose SetBy names the method and two of its arguments (tblSaleByWarehouseStatusDetail1's FulfillmentSupplierOrderStatusID:
                    // FulfillmentDespatchpendingUpdate:status:strSaleOrderIds), or a value after "=" and one argument (tblReconciliationSearch's
                    // ReconciliationStatusID: ReconciliationFullyPaid:=3:iConnectionIDs; one naming a column, that column's: its PaidCommission, =ExpectedCommission),
                    // takes that value in the rows whose ID the last lists ("41,", {31, 32}).
                    foreach (DataColumn column in heldData.Tables.Cast<DataTable>().SelectMany(table => table.Columns.Cast<DataColumn>()).ToList())
                        foreach (string[] setBy in ((column.ExtendedProperties["SetBy"] as string) ?? "").Split(',').Select(entry => entry.Split(':')).Where(entry => entry.Length == 3 && entry[0] == method.Name))
                        {
                            var named = values.FirstOrDefault(pair => pair.Key.Name == setBy[2]);
                            object value = setBy[1].StartsWith("=") ? setBy[1].Substring(1) : values.FirstOrDefault(pair => pair.Key.Name == setBy[1]).Value;
                            DataColumn by = named.Key == null ? null : column.Table.Columns[ColumnOf(named.Key.Name)];
                            if (value == null || by == null) continue;
                            var ids = new HashSet<string>(named.Value is Array array ? array.Cast<object>().Select(Convert.ToString) : Convert.ToString(named.Value).Split(',').Select(id => id.Trim()));
                            foreach (DataRow row in column.Table.Rows.Cast<DataRow>().Where(row => ids.Contains(Convert.ToString(row[by]))))
                                row[column] = Convert.ChangeType(setBy[1].StartsWith("=") && column.Table.Columns.Contains((string)value) ? row[(string)value] : value, column.DataType);
                            column.Table.AcceptChanges();
                        }
                }
                string valueName = method.Name.StartsWith("Get") ? method.Name.Substring(3) : method.Name;
                if (method.Name == "EmployeeLoginWithLocking")
                    result = EmployeeLogin(values);
                else if (customerSave)
                    result = WithSearchRow(sentData);
                else if (method.Name == "ValidatePortinDetails")
                    result = PortingChecked(method.ReturnType, values.Values);
                else if (method.Name == "VetConsumer")
                    result = Vetted(HeldObjects(method.ReturnType, values.Values, method.Name), values.Values);
                else if (results != null)
                    result = results;
                else if (method.ReturnType == typeof(DataSet) && sentData != null && check)
                    result = Checked(sentData, method.Name);
                else if (method.ReturnType == typeof(DataSet))
                    // A sent DataSet comes back, unless a held table's Methods property names the method (a preview worked out from it).
                    result = sentData != null && !heldData.Tables.Cast<DataTable>().Any(held => ((held.ExtendedProperties["Methods"] as string) ?? "").Split(',').Contains(method.Name))
                        ? WithSelect(method, sentData, saved) : WithSavedRecord(OfRecord(TablesNamedIn(method.Name, saved, values.Values.OfType<string>()), method.Name, values), method.Name, values);
                else if (method.ReturnType == typeof(byte[]))
                    // Like a sent DataSet, one sent compressed comes back (SaveSelfBillByte's, with the numbers it was given).
                    result = Compress(sentCompressed.Count > 0 && !heldData.Tables.Cast<DataTable>().Any(held => ((held.ExtendedProperties["Methods"] as string) ?? "").Split(',').Contains(method.Name))
                        ? Joined(WithSaved(sentCompressed[0], saved)) : OfRecord(TablesNamedIn(method.Name), method.Name, values));
                else if (method.ReturnType == typeof(object[]))
                    result = CombinedAnswer(method.Name);
                else if ((method.ReturnType == typeof(int) || method.ReturnType == typeof(bool)) && heldRows > 0 && HeldValue(valueName, method.ReturnType) == null)
                    // A save answering a number or a flag (SaleOrderDetailSaveWarehouseStatus, UpdateInvoiceStatusID) answers the rows it held.
                    result = Convert.ChangeType(heldRows, method.ReturnType);
                else if (method.ReturnType == typeof(bool) && sentData == null && HeldValue(valueName, method.ReturnType) == null
                         && System.Text.RegularExpressions.Regex.IsMatch(method.Name, "Update|Save|Delete|Approve|Reject|Cancel|Complete|Regenerate"))
                    // A change to one record answering a success flag (UpdateRejectedDealer's DealerID, ProofReviewStatusUpdate's iConnectionID,
                    // Regeneratecombinations' NetworkID) succeeds where that record is held.
                    result = values.Any(pair => pair.Value is int id && id > 0 && pair.Key.Name.EndsWith("ID") && heldData.Tables.Cast<DataTable>().Any(table =>
                        table.Columns.Contains(ColumnOf(pair.Key.Name)) && table.Rows.Cast<DataRow>().Any(row => Convert.ToString(row[ColumnOf(pair.Key.Name)]) == id.ToString())));
                else
                    result = HeldValue(valueName, method.ReturnType) ?? HeldObjects(method.ReturnType, values.Values, method.Name) ?? Empty(method.ReturnType);
                // A number series (GetNextReference's NextReference) moves on with each call of the same arguments: the held number, then one more each time.
                System.Text.RegularExpressions.Match digits = System.Text.RegularExpressions.Regex.Match(valueName.StartsWith("Next") ? result as string ?? "" : "", "[0-9]+$");
                if (digits.Success)
                {
                    string series = method.Name + " " + string.Join(" ", values.Values.Select(Show));
                    numberSeries[series] = numberSeries.TryGetValue(series, out long calls) ? calls + 1 : 0;
                    result = ((string)result).Substring(0, digits.Index) + (long.Parse(digits.Value) + numberSeries[series]).ToString().PadLeft(digits.Length, '0');
                }
                // A column named like the key of a held table and a number (ChannelID2, a select's repeat of ChannelID where it joined tblChannel by it,
                // as a data adapter names it) holds that key's value.
                foreach (DataTable table in (result as DataSet)?.Tables.Cast<DataTable>() ?? Enumerable.Empty<DataTable>())
                    foreach (DataColumn column in table.Columns.Cast<DataColumn>().Where(column => System.Text.RegularExpressions.Regex.IsMatch(column.ColumnName, "ID[0-9]+$")
                                                                                                  && table.Columns.Contains(column.ColumnName.TrimEnd("0123456789".ToCharArray()))
                                                                                                  && heldData.Tables.Contains("tbl" + System.Text.RegularExpressions.Regex.Replace(column.ColumnName, "ID[0-9]+$", ""))))
                        foreach (DataRow row in table.Rows.Cast<DataRow>().Where(row => row.RowState != DataRowState.Deleted && row.IsNull(column)))
                        {
                            bool atRest = row.RowState == DataRowState.Unchanged;
                            row[column] = row[column.ColumnName.TrimEnd("0123456789".ToCharArray())];
                            if (atRest) row.AcceptChanges();
                        }
                // ProductPriceWithCommissionList answers each product's prices as ProductPriceCountrySave saved them (tblProductPriceCountry:
                // PriceTypeID 1 the selling, 2 the dealer, 3 the special dealer price), the latest in effect at the date asked.
                if (method.Name == "ProductPriceWithCommissionList" && result is DataSet prices && prices.Tables.Contains("tblProductPriceWithCommission") && heldData.Tables.Contains("tblProductPriceCountry"))
                {
                    DateTime asked = (DateTime)values.First(pair => pair.Key.Name == "EffectiveDate").Value;
                    foreach (DataRow row in prices.Tables["tblProductPriceWithCommission"].Rows)
                        foreach (DataRow price in heldData.Tables["tblProductPriceCountry"].Select("ProductID = " + row["ProductID"] + " AND PriceTypeID >= 1 AND PriceTypeID <= 3 AND EffectiveDate <= #"
                                                                                                     + asked.ToString("MM/dd/yyyy", System.Globalization.CultureInfo.InvariantCulture) + "#", "EffectiveDate"))
                            row[new[] { "SellingPrice", "DealerPrice", "DealerPriceSpecial" }[Convert.ToInt32(price["PriceTypeID"]) - 1]] = price["sellingPrice"];
                    prices.AcceptChanges();
                }
                // A ByRef value (a save's success flag) named like a column of a held table the method answers takes its first row's value.
                foreach (ParameterInfo parameter in parameters.Where(parameter => parameter.ParameterType.IsByRef))
                    foreach (DataTable table in heldData.Tables.Cast<DataTable>().Where(table => ((table.ExtendedProperties["Methods"] as string) ?? "").Split(',').Contains(method.Name)
                                                                                          && table.Columns.Contains(parameter.Name) && table.Rows.Count > 0))
                        values[parameter] = Convert.ChangeType(table.Rows[0][parameter.Name], parameter.ParameterType.GetElementType());
                // A ByRef ID of a record the call saved (SaleDespatchSaveByte's DespatchID) comes back as the server numbered it.
                foreach (ParameterInfo parameter in parameters.Where(parameter => parameter.ParameterType == typeof(int).MakeByRefType() && saved.ContainsKey(parameter.Name)))
                    values[parameter] = Convert.ToInt32(saved[parameter.Name]);
                // A ByRef ID sent 0 (ProductSynchronizing's SynchronizingID) starts a run that a held table listing the method numbers by that
                // column: the run's number comes back, and the table holds the rows of the first table sent under it (tblProduct2: the products
                // of each download, which ProductListForSyncronisingID answers).
                foreach (ParameterInfo parameter in parameters.Where(parameter => parameter.ParameterType == typeof(int).MakeByRefType() && sent[Array.IndexOf(parameters.Where(sentOne => !sentOne.IsOut).ToArray(), parameter)] as int? == 0))
                    foreach (DataTable run in heldData.Tables.Cast<DataTable>().Where(table => ((table.ExtendedProperties["Methods"] as string) ?? "").Split(',').Contains(method.Name)
                                                                                        && table.Columns.Contains(parameter.Name) && sentData != null && sentData.Tables.Count > 0).ToList())
                    {
                        int number = MaxID(run, parameter.Name) + 1;
                        foreach (DataRow row in sentData.Tables[0].Rows)
                        {
                            DataRow held = run.NewRow();
                            foreach (DataColumn column in run.Columns.Cast<DataColumn>().Where(column => sentData.Tables[0].Columns.Contains(column.ColumnName)))
                                held[column] = row[column.ColumnName];
                            held[parameter.Name] = number;
                            run.Rows.Add(held);
                        }
                        run.AcceptChanges();
                        values[parameter] = number;
                    }
            }

            var answered = new List<object>();
            if (method.ReturnType != typeof(void)) answered.Add(result);
            answered.AddRange(parameters.Where(parameter => parameter.ParameterType.IsByRef).Select(parameter => values[parameter]));
            return Envelope(writer => pair[1].Serialize(writer, answered.ToArray()));
        }

        /// <summary>An update of one record (PurchaseOrderUpdate) answers the saved record as its subject's read of one record gives
        /// it (PurchaseOrderSelect of the saved PurchaseOrderID): the sent tables as saved, and the read's tables the update did not send
        /// (its tblEventAudit). A save of the record its first sent table holds (SaveConnectionOnly's tblConnection) answers it as its
        /// List{S}Detail reads it (ListConnectionDetail of the saved ConnectionID): each sent table with all the record's rows, as saved,
        /// and the read's other tables. Other calls answer the sent DataSet.</summary>
        private DataSet WithSelect(MethodInfo method, DataSet sent, Dictionary<string, object> saved)
        {
            bool save = method.Name.StartsWith("Save") && sent.Tables.Count > 0 && sent.Tables[0].TableName.StartsWith("tbl");
            string subject = method.Name.EndsWith("Update") ? method.Name.Substring(0, method.Name.Length - 6) : save ? sent.Tables[0].TableName.Substring(3) : "";
            MethodInfo select = method.DeclaringType.GetMethods().FirstOrDefault(candidate => candidate.Name == (save ? "List" + subject + "Detail" : subject + "Select") && candidate.ReturnType == typeof(DataSet)
                                                                                              && candidate.GetParameters().Any(parameter => parameter.Name == subject + "ID"));
            if (subject.Length == 0 || select == null || !saved.ContainsKey(subject + "ID")) return WithNamed(method.Name, sent);
            DataSet answer = sent.Copy();
            var values = select.GetParameters().ToDictionary(parameter => parameter, parameter => parameter.Name == subject + "ID" ? Convert.ToInt32(saved[subject + "ID"]) : Empty(parameter.ParameterType));
            foreach (DataTable table in OfRecord(TablesNamedIn(select.Name), select.Name, values).Tables)
                if (!answer.Tables.Contains(table.TableName)) answer.Tables.Add(table.Copy());
                else if (save) { answer.Tables[table.TableName].Clear(); answer.Tables[table.TableName].Merge(table); }
            return answer;
        }

        /// <summary>A sent DataSet comes back with each held table whose Methods names the method after a "+" (tblSupplier:
        /// +GlobalPurchaseOrderpdate), its rows that the sent rows name by its key: the suppliers of the generated orders.</summary>
        private DataSet WithNamed(string methodName, DataSet sent)
        {
            var joined = heldData.Tables.Cast<DataTable>().Where(table => ((table.ExtendedProperties["Methods"] as string) ?? "").Split(',').Contains("+" + methodName) && Key(table) != null).ToList();
            if (joined.Count == 0) return sent;
            DataSet answer = sent.Copy();
            foreach (DataTable held in joined.Where(table => !answer.Tables.Contains(table.TableName)))
            {
                var named = new HashSet<string>(sent.Tables.Cast<DataTable>().Where(table => table.Columns.Contains(Key(held).ColumnName))
                                                     .SelectMany(table => table.Select()).Select(row => Convert.ToString(row[Key(held).ColumnName])));
                DataTable rows = held.Clone();
                foreach (DataRow row in held.Rows.Cast<DataRow>().Where(row => named.Contains(Convert.ToString(row[Key(held)])))) rows.ImportRow(row);
                answer.Tables.Add(rows);
            }
            return answer;
        }

        /// <summary>A save sent compressed answers too, under the name a held table's Saved property gives (tblDealerReturn: tblDealerReturnNew), that
        /// table's held rows of the record the call saved (by the ID of the first table sent, DealerReturnID), as the server reads them back: an empty
        /// name column (DealerReturnStatus) the Name of the held tblX of the row's XID, other empty values 0, "" or false.</summary>
        private DataSet WithSaved(DataSet sent, Dictionary<string, object> saved)
        {
            DataColumn key = sent.Tables.Count > 0 ? Key(sent.Tables[0]) : null;
            if (key == null || !saved.ContainsKey(key.ColumnName)) return sent;
            DataSet answer = sent.Copy();
            foreach (DataTable held in heldData.Tables.Cast<DataTable>().Where(table => table.ExtendedProperties["Saved"] is string && table.Columns.Contains(key.ColumnName)))
            {
                DataTable read = held.Clone();
                read.TableName = (string)held.ExtendedProperties["Saved"];
                foreach (DataRow row in held.Select(key.ColumnName + " = " + saved[key.ColumnName]))
                {
                    DataRow copy = read.Rows.Add(row.ItemArray);
                    foreach (DataColumn column in read.Columns.Cast<DataColumn>().Where(column => copy.IsNull(column) && (column.DataType == typeof(string) || column.DataType.IsPrimitive || column.DataType == typeof(decimal))))
                    {
                        DataTable names = heldData.Tables["tbl" + column.ColumnName];
                        DataRow named = names != null && Key(names) != null && names.Columns.Contains("Name") && read.Columns.Contains(column.ColumnName + "ID") && !copy.IsNull(column.ColumnName + "ID")
                            ? names.Select(Key(names).ColumnName + " = " + copy[column.ColumnName + "ID"]).FirstOrDefault() : null;
                        copy[column] = named != null ? named["Name"] : Empty(column.DataType);
                    }
                }
                read.AcceptChanges();
                answer.Tables.Add(read);
            }
            return answer;
        }

        /// <summary>A print of one record (InvoicePrinting's iInvoiceID) that a client saved and its held view (tblInvoice5) does not list answers, as a
        /// server's view of it, a row for each of the record's lines (tblInvoiceDetail by InvoiceID): each column from the line's of that name, else the
        /// record's (tblInvoice; ChannelID2 by ChannelID), else its empty value (0, "", false).</summary>
        private DataSet WithSavedRecord(DataSet answer, string methodName, Dictionary<ParameterInfo, object> values)
        {
            string subject = methodName.EndsWith("Printing") ? methodName.Substring(0, methodName.Length - 8) : "", key = subject + "ID";
            DataTable view = answer.Tables["tbl" + subject], records = heldData.Tables["tbl" + subject], lines = heldData.Tables["tbl" + subject + "Detail"];
            object id = values.FirstOrDefault(pair => pair.Value is int && System.Text.RegularExpressions.Regex.Replace(pair.Key.Name, "^[a-z]{1,3}(?=[A-Z])", "") == key).Value;
            if (subject.Length == 0 || view == null || records == null || lines == null || id == null || !view.Columns.Contains(key) || !records.Columns.Contains(key)
                || !lines.Columns.Contains(key) || view.Select(key + " = " + id).Length > 0) return answer;
            DataRow record = records.Select(key + " = " + id).FirstOrDefault();
            // (two lines of one product are two rows: the view's held key, InvoiceID and ProductCode, is no key of the print)
            view.PrimaryKey = null;
            foreach (DataRow line in record == null ? new DataRow[0] : lines.Select(key + " = " + id))
            {
                DataRow row = view.NewRow();
                foreach (DataColumn column in view.Columns)
                {
                    // (a joined select's repeat of an ID, ChannelID2, by that ID)
                    string name = System.Text.RegularExpressions.Regex.IsMatch(column.ColumnName, "ID[0-9]+$") ? column.ColumnName.TrimEnd("0123456789".ToCharArray()) : column.ColumnName;
                    DataRow from = new[] { line, record }.FirstOrDefault(source => source.Table.Columns.Contains(name) && !source.IsNull(name));
                    row[column] = from != null ? Convert.ChangeType(from[name], column.DataType) : column.DataType == typeof(string) ? "" : Activator.CreateInstance(column.DataType);
                }
                view.Rows.Add(row);
            }
            view.AcceptChanges();
            return answer;
        }

        /// <summary>Rows sent by a reference whose result table (no tbl prefix) the method's Methods names with that column (UpdateDespatchTrakingNo's
        /// dtExecuteResults, by DespatchRef) answer a result a row: the reference, the ID of the held record of that Reference (tblDespatch's, for the
        /// result's DespatchID) and, in its flags (UpdateSuccess), whether one is held. Else null.</summary>
        private DataSet Results(DataSet sent, string methodName)
        {
            foreach (DataTable held in heldData.Tables.Cast<DataTable>().Where(table => !table.TableName.StartsWith("tbl") && ((table.ExtendedProperties["Methods"] as string) ?? "").Split(',').Contains(methodName)))
            {
                DataColumn reference = held.Columns.Cast<DataColumn>().FirstOrDefault(column => (column.ColumnName.EndsWith("Ref") || column.ColumnName.EndsWith("Reference"))
                                                                                             && sent.Tables.Cast<DataTable>().Any(table => table.Columns.Contains(column.ColumnName)));
                DataColumn id = held.Columns.Cast<DataColumn>().FirstOrDefault(column => column.ColumnName.EndsWith("ID") && heldData.Tables.Contains("tbl" + column.ColumnName.Substring(0, column.ColumnName.Length - 2)));
                if (reference == null || id == null) continue;
                DataTable records = heldData.Tables["tbl" + id.ColumnName.Substring(0, id.ColumnName.Length - 2)];
                var answer = new DataSet(heldData.DataSetName);
                DataTable result = held.Clone();
                answer.Tables.Add(result);
                foreach (DataRow row in sent.Tables.Cast<DataTable>().Where(table => table.Columns.Contains(reference.ColumnName)).SelectMany(table => table.Select()))
                {
                    DataRow found = records.Columns.Contains("Reference") ? records.Rows.Cast<DataRow>().FirstOrDefault(record => Convert.ToString(record["Reference"]) == Convert.ToString(row[reference.ColumnName])) : null;
                    DataRow answered = result.NewRow();
                    answered[reference.ColumnName] = row[reference.ColumnName];
                    answered[id.ColumnName] = found != null ? found[id.ColumnName] : 0;
                    foreach (DataColumn flag in result.Columns.Cast<DataColumn>().Where(column => column.DataType == typeof(bool))) answered[flag] = found != null;
                    result.Rows.Add(answered);
                }
                answer.AcceptChanges();
                return answer;
            }
            return null;
        }

        /// <summary>A check (ReceiveMakeBatchPaymentsValidate) or lookup (TariffProductFindProductClass) answers the rows sent, their empty columns
        /// filled from the held row, of a table whose Methods lists it, that shares the row's reference (CustomerReference: the customer's ID and
        /// name) or, with no reference, agrees with the row on the columns both fill, else with
        /// their empty values (0, ""), as a server's lookup of each reference gives them.</summary>
        private DataSet Checked(DataSet sent, string methodName)
        {
            DataSet answer = sent.Copy();
            var lists = heldData.Tables.Cast<DataTable>().Where(held => ((held.ExtendedProperties["Methods"] as string) ?? "").Split(',').Contains(methodName)).ToList();
            foreach (DataTable table in answer.Tables)
                foreach (DataRow row in table.Rows.Cast<DataRow>().Where(row => row.RowState != DataRowState.Deleted))
                {
                    DataColumn reference = table.Columns.Cast<DataColumn>().FirstOrDefault(column => column.ColumnName.EndsWith("Reference") && !row.IsNull(column));
                    // With no reference, the held row that agrees with the row on every column both fill (a tariff's class by its type and duration).
                    DataRow found = reference == null ? lists.SelectMany(held => held.Rows.Cast<DataRow>()).FirstOrDefault(held => held.Table.Columns.Cast<DataColumn>().All(column =>
                                        held.IsNull(column) || !table.Columns.Contains(column.ColumnName) || row.IsNull(column.ColumnName) || Convert.ToString(held[column]) == Convert.ToString(row[column.ColumnName])))
                        : lists.Where(held => held.Columns.Contains(reference.ColumnName)).SelectMany(held => held.Rows.Cast<DataRow>())
                        .FirstOrDefault(held => Convert.ToString(held[reference.ColumnName]) == Convert.ToString(row[reference]));
                    foreach (DataColumn column in table.Columns.Cast<DataColumn>().Where(column => row.IsNull(column) && lists.Any(held => held.Columns.Contains(column.ColumnName))))
                        row[column] = found != null && found.Table.Columns.Contains(column.ColumnName) && !found.IsNull(column.ColumnName) ? found[column.ColumnName] : column.DataType == typeof(string) ? "" : Activator.CreateInstance(column.DataType);
                }
            return answer;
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

        /// <summary>CustomerSave: a new customer (CustomerID 0 or empty) takes the next free ID, and so do the rows sent with it
        /// (its contact, communications and addresses), which take a CustomerID column where they have none.</summary>
        private void NumberNewCustomer(DataSet sent)
        {
            Func<DataRow, bool> unnumbered = row => row.RowState != DataRowState.Deleted && (row.IsNull("CustomerID") || Convert.ToInt64(row["CustomerID"]) == 0);
            if (!unnumbered(sent.Tables["tblCustomer"].Rows[0])) return;
            // The next number after those of every held customer table (tblCustomer, tblCustomer52 ...).
            long id = 1 + heldData.Tables.Cast<DataTable>().Where(held => System.Text.RegularExpressions.Regex.IsMatch(held.TableName, "^tblCustomer[0-9]*$") && held.Columns.Contains("CustomerID"))
                .SelectMany(held => held.Rows.Cast<DataRow>()).Where(row => !row.IsNull("CustomerID")).Select(row => Convert.ToInt64(row["CustomerID"])).DefaultIfEmpty(0).Max();
            foreach (DataTable table in sent.Tables)
            {
                if (!table.Columns.Contains("CustomerID")) table.Columns.Add("CustomerID", typeof(int));
                foreach (DataRow row in table.Rows.Cast<DataRow>().Where(unnumbered)) row["CustomerID"] = id;
            }
            // (a record saved in tblCustomer, which a list whose Lists names it lists: the dealer search, a new dealer)
            if (!savedRecords.ContainsKey("tblCustomer")) savedRecords["tblCustomer"] = new HashSet<string>();
            savedRecords["tblCustomer"].Add(id.ToString());
        }

        /// <summary>The saved customer's tables and its search row (tblCustomerSearch), as the server's search list reads it back: the columns
        /// of the customer, its first contact and its first address, its reference (CustomerRef), name (CustomerName, CustomerDispayName: the
        /// organisation's, else the contact's) and e-mail (its communication of type 3), the held search lists' other columns as their row of
        /// the customer holds them, else empty (0, "", false). A held list whose Holds names tblCustomerSearch holds that row.</summary>
        private DataSet WithSearchRow(DataSet sent)
        {
            DataSet answer = sent.Copy();
            DataTable search = answer.Tables.Add("tblCustomerSearch");
            DataRow row = search.NewRow();
            foreach (string name in new[] { "tblCustomer", "Contact", "tblAddress" })
            {
                DataRow first = sent.Tables.Contains(name) ? sent.Tables[name].Rows.Cast<DataRow>().FirstOrDefault(held => held.RowState != DataRowState.Deleted) : null;
                if (first == null) continue;
                foreach (DataColumn column in first.Table.Columns)
                    if (!search.Columns.Contains(column.ColumnName))
                    {
                        search.Columns.Add(column.ColumnName, column.DataType);
                        row[column.ColumnName] = first[column];
                    }
            }
            Func<string, string> text = name => search.Columns.Contains(name) ? Convert.ToString(row[name]).Trim() : "";
            DataTable communications = sent.Tables["tblContactCommunication"];
            DataRow email = communications != null && communications.Columns.Contains("CommunicationTypeID") && communications.Columns.Contains("CommunicationData")
                ? communications.Select("CommunicationTypeID = 3").FirstOrDefault() : null;
            var read = new Dictionary<string, string> { { "CustomerReference", text("CustomerRef") }, { "CustomerName", text("OrganisationName") != "" ? text("OrganisationName") : (text("FirstName") + " " + text("LastName")).Trim() },
                                                         { "Email", email == null ? "" : Convert.ToString(email["CommunicationData"]) } };
            read["CustomerDispayName"] = read["CustomerName"];
            var lists = heldData.Tables.Cast<DataTable>().Where(table => table.TableName.TrimEnd("0123456789".ToCharArray()) == "tblCustomerSearch").ToList();
            foreach (DataColumn column in lists.SelectMany(table => table.Columns.Cast<DataColumn>()))
                if (!search.Columns.Contains(column.ColumnName) || read.ContainsKey(column.ColumnName) && Convert.ToString(row[column.ColumnName]) == "")
                {
                    if (!search.Columns.Contains(column.ColumnName)) search.Columns.Add(column.ColumnName, column.DataType);
                    object held = lists.Where(table => table.Columns.Contains("CustomerID") && table.Columns[column.ColumnName]?.DataType == search.Columns[column.ColumnName].DataType).SelectMany(table => table.Rows.Cast<DataRow>())
                        .Where(listed => Convert.ToString(listed["CustomerID"]) == Convert.ToString(row["CustomerID"]) && Convert.ToString(listed[column.ColumnName]) != "").Select(listed => listed[column.ColumnName]).FirstOrDefault();
                    if (read.TryGetValue(column.ColumnName, out string value) && value != "") row[column.ColumnName] = value;
                    else if (held != null) row[column.ColumnName] = held;
                    else if (column.DataType == typeof(string) || column.DataType.IsPrimitive || column.DataType == typeof(decimal))
                        row[column.ColumnName] = column.DataType == typeof(string) ? "" : Activator.CreateInstance(column.DataType);
                }
            search.Rows.Add(row);
            Hold(search);
            heldData.AcceptChanges();
            return answer;
        }

        /// <summary>ValidatePortinDetails, as the network checks a port-in request: each PAC sent must have the form porting codes
        /// have, three letters and six digits. All well formed answers ErrorCode 1; else the Status names the first that is not.</summary>
        private static object PortingChecked(Type answerType, IEnumerable<object> sent)
        {
            object answer = Empty(answerType);
            string malformed = sent.OfType<Array>().SelectMany(list => list.Cast<object>()).Where(item => item != null && item.GetType().GetProperty("PACNumber") != null)
                .Select(item => (item.GetType().GetProperty("PACNumber").GetValue(item) as string) ?? "")
                .FirstOrDefault(pac => !System.Text.RegularExpressions.Regex.IsMatch(pac, "^[A-Za-z]{3}[0-9]{6}$"));
            if (malformed == null) answerType.GetProperty("ErrorCode").SetValue(answer, 1);
            else answerType.GetProperty("Status").SetValue(answer, "PAC '" + malformed + "' is malformed: a PAC is three letters and six digits");
            return answer;
        }

        /// <summary>VetConsumer, as a network vets an applicant: the contract sent (held and answered as HeldObjects does) is accepted, ErrorCode 1,
        /// where it names the applicant, the date of birth, the current address and the bank account; else it is an error whose Status names the first it lacks.</summary>
        private static object Vetted(object answer, IEnumerable<object> sent)
        {
            var flat = new Dictionary<string, object>();
            Flatten(sent.FirstOrDefault(value => value != null && value.GetType().Name == "ContractInfo"), "", flat);
            string lacking = new[] { "Applicant.FirstName", "Applicant.LastName", "Applicant.DOB", "CurrentAddress.PostCode", "paymentInformation.BankAccount.AccountNumber" }
                .FirstOrDefault(path => !flat.TryGetValue(path, out object value) || "".Equals(value) || value is ValueType && value.Equals(Activator.CreateInstance(value.GetType())));
            if (lacking == null) answer.GetType().GetProperty("ErrorCode").SetValue(answer, 1);
            else
            {
                answer.GetType().GetProperty("IsError").SetValue(answer, true);
                answer.GetType().GetProperty("Status").SetValue(answer, "The application gives no " + lacking);
            }
            return answer;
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

        /// <summary>An answer that carries a BusinessObjectList of objects E (the API services): a sent E is held as a row of
        /// tblE whose columns are the paths of its values (Customer.ObjectID, RepairOrderItems.1.Product.ObjectID), what it
        /// holds with ObjectState Add (or New) numbered after the held numbers, in place of the held row of its ObjectID or of the
        /// table's key, its missing columns at their defaults, and it comes back; else the rows of tblE that fit each sent value (by
        /// column name, or by the value's whole path where E's table holds it, then by that object's values alone: the services of a price plan by PricePlan.Code, XID as ObjectID, a string with no column of its name as any column's value, a query's (...Param) flag also
        /// when false) come back as E's.
        /// A sent list of E (QuickLinkSave) is held item by item; a lookup (a method named ...List, ...Select, ...Search) holds nothing.</summary>
        private object HeldObjects(Type answerType, IEnumerable<object> sent, string methodName)
        {
            bool lookup = new[] { "List", "Select", "Search" }.Any(methodName.EndsWith);
            PropertyInfo list = answerType.GetProperty("BusinessObjectList");
            Type itemType = list == null ? null : list.PropertyType.GetElementType();
            // An answer object of other lists (GetChannelConfigControls' ScreenFunctionDetail) answers each list of E with the rows of a held tblE.
            var lists = list != null || answerType.IsArray ? new List<PropertyInfo>() : Settable(answerType).Where(property => property.PropertyType.IsArray
                                                                                      && heldData.Tables.Contains("tbl" + property.PropertyType.GetElementType().Name)).ToList();
            if (lists.Count > 0)
            {
                object whole = Empty(answerType);
                foreach (PropertyInfo property in lists) HeldList(whole, property, "");
                return whole;
            }
            if (itemType == null || IsSimple(itemType)) return null;
            DataTable table = heldData.Tables["tbl" + itemType.Name] ?? new DataTable("tbl" + itemType.Name);
            var found = new List<object>();
            Array items = sent.OfType<Array>().FirstOrDefault(array => array.GetType().GetElementType() == itemType);
            if (items != null && items.Length > 0 && !lookup)
            {
                foreach (object one in items) HeldObjects(answerType, new[] { one }, methodName);
                object whole = Empty(answerType);
                list.SetValue(whole, items);
                return whole;
            }
            object item = lookup ? null : sent.FirstOrDefault(itemType.IsInstanceOfType);
            if (item != null)
            {
                var flat = new Dictionary<string, object>();
                Flatten(item, "", flat);
                int last = table.Columns.Cast<DataColumn>().Where(column => column.ColumnName.EndsWith("ObjectID")).SelectMany(column => table.Rows.Cast<DataRow>()
                    .Where(row => !row.IsNull(column)).Select(row => Convert.ToInt32(row[column]))).Concat(flat.Where(pair => pair.Key.EndsWith("ObjectID")).Select(pair => Convert.ToInt32(pair.Value))).DefaultIfEmpty(0).Max();
                Number(item, ref last);
                // A sent E of no ObjectID yet (a new quick link, in no Add state) is a new record too: it takes the next number.
                PropertyInfo objectID = itemType.GetProperty("ObjectID");
                if (objectID != null && objectID.PropertyType == typeof(int) && (int)objectID.GetValue(item) == 0) objectID.SetValue(item, ++last);
                // A new object at the path a held table's Of names (tblInvoice's SaleOrder.SaleInvoiceID: a repair order's checkout's sale) raises, as the
                // server does, that table's record and its lines in tbl...Detail (the sale's SaleOrderDetails), numbered as a client's new rows are; its ID stands at that path.
                foreach (DataTable raises in heldData.Tables.Cast<DataTable>().Where(held => ((held.ExtendedProperties["Of"] as string) ?? "").Split('.').Length == 2 && Key(held) != null).ToList())
                {
                    string[] of = ((string)raises.ExtendedProperties["Of"]).Split('.');
                    object owner = itemType.GetProperty(of[0])?.GetValue(item);
                    PropertyInfo raisedID = owner?.GetType().GetProperty(of[1]);
                    if (raisedID == null || Convert.ToInt32(raisedID.GetValue(owner)) > 0 || !new[] { "Add", "Added", "Insert", "New" }.Contains(owner.GetType().GetProperty("ObjectState")?.GetValue(owner)?.ToString())) continue;
                    var rows = new DataSet();
                    Raise(rows, raises, owner);
                    PropertyInfo lines = owner.GetType().GetProperty(owner.GetType().Name + "Details");
                    if (lines != null && heldData.Tables.Contains(raises.TableName + "Detail"))
                        foreach (object line in (lines.GetValue(owner) as Array) ?? new object[0]) Raise(rows, heldData.Tables[raises.TableName + "Detail"], line);
                    var raised = new Dictionary<string, object>();
                    MergeIntoHeld(rows, raised, new Dictionary<string, Dictionary<string, int>>());
                    if (raised.ContainsKey(Key(raises).ColumnName)) raisedID.SetValue(owner, Convert.ChangeType(raised[Key(raises).ColumnName], raisedID.PropertyType));
                }
                flat.Clear();
                Flatten(item, "", flat);
                if (!heldData.Tables.Contains(table.TableName)) heldData.Tables.Add(table);
                foreach (var pair in flat.Where(pair => !table.Columns.Contains(pair.Key)))
                    table.Columns.Add(pair.Key, pair.Value.GetType().IsEnum ? typeof(string) : pair.Value.GetType());
                DataRow row = table.Rows.Cast<DataRow>().FirstOrDefault(held => flat.ContainsKey("ObjectID") && Equals(held["ObjectID"].ToString(), flat["ObjectID"].ToString()))
                    ?? (table.PrimaryKey.Length == 1 && flat.TryGetValue(table.PrimaryKey[0].ColumnName, out object key) ? table.Rows.Find(key) : null) ?? table.Rows.Add();
                foreach (DataColumn column in table.Columns)
                    row[column] = flat.TryGetValue(column.ColumnName, out object value) ? (value.GetType().IsEnum ? value.ToString() : value) : column.DefaultValue;
                // As the server's select joins them, a part the record names by its ObjectID (an item's SaleOrder, 501) takes, in the columns its
                // table has for it that the save left empty, the values the held tblX of its type X holds for that object under the same paths
                // (tblSaleOrder's OrderReference, TrackableNo ...: RO101's row); and an empty reference whose Path names ObjectID, the record's number.
                foreach (DataColumn column in table.Columns.Cast<DataColumn>().Where(column => row.IsNull(column) || "".Equals(row[column])))
                {
                    if (Equals(column.ExtendedProperties["Path"], "ObjectID") && table.Columns.Contains("ObjectID")) row[column] = Convert.ChangeType(row["ObjectID"], column.DataType);
                    string[] parts = column.ColumnName.Split('.');
                    for (int at = parts.Length - 1; at > 0; at--)
                    {
                        string part = string.Join(".", parts, 0, at) + ".ObjectID", rest = string.Join(".", parts, at, parts.Length - at);
                        DataTable held = heldData.Tables["tbl" + parts[at - 1]];
                        if (held == null || held == table || !held.Columns.Contains("ObjectID") || !held.Columns.Contains(rest) || !table.Columns.Contains(part) || row.IsNull(part)) continue;
                        DataRow of = held.Rows.Cast<DataRow>().FirstOrDefault(other => Convert.ToString(other["ObjectID"]) == Convert.ToString(row[part]));
                        if (of != null && !of.IsNull(rest)) row[column] = Convert.ChangeType(of[rest], column.DataType);
                        break;
                    }
                }
                table.AcceptChanges();
                if (!savedRecords.ContainsKey(table.TableName)) savedRecords[table.TableName] = new HashSet<string>();
                if (table.Columns.Contains("ObjectID")) savedRecords[table.TableName].Add(Convert.ToString(row["ObjectID"]));
                // A part sent Modified (a control's ScreenFunction: its order and tick) is saved in the held row of its ObjectID in tblX of its
                // type or of a type it derives from (tblScreenFunctionBase), in its own values: a d... value (dScreenName) is one the server joins in.
                foreach (object part in Settable(itemType).Select(property => property.GetValue(item)).Where(part => part != null && !IsSimple(part.GetType()) && !(part is Array)))
                {
                    if (part.GetType().GetProperty("ObjectState")?.GetValue(part)?.ToString() != "Modified") continue;
                    DataTable parts = null;
                    for (Type type = part.GetType(); type != null && parts == null; type = type.BaseType) parts = heldData.Tables["tbl" + type.Name];
                    DataRow held = parts == null || !parts.Columns.Contains("ObjectID") ? null
                        : parts.Rows.Cast<DataRow>().FirstOrDefault(partRow => partRow["ObjectID"].ToString() == part.GetType().GetProperty("ObjectID")?.GetValue(part)?.ToString());
                    if (held == null) continue;
                    foreach (PropertyInfo property in Settable(part.GetType()).Where(property => IsSimple(property.PropertyType) && parts.Columns.Contains(property.Name)
                                                                                              && !(property.Name.Length > 1 && property.Name[0] == 'd' && char.IsUpper(property.Name[1]))))
                        if (property.GetValue(part) != null) held[property.Name] = property.PropertyType.IsEnum ? property.GetValue(part).ToString() : property.GetValue(part);
                    parts.AcceptChanges();
                }
                found.Add(item);
            }
            else
            {
                var wanted = new Dictionary<string, object>();
                foreach (object value in sent.Where(value => value != null && !value.GetType().Name.StartsWith("Authentication")))
                    Flatten(value, value.GetType().Name, wanted);
                // Where E's table holds a sent object's values under their paths, that object alone picks the rows (the other objects sent with it, a contract's details, do not).
                var paths = new HashSet<string>(table.Columns.Cast<DataColumn>().Where(column => column.ColumnName.Contains('.')).Select(column => column.ColumnName.Split('.')[0]));
                if (wanted.Keys.Any(key => paths.Contains(key.Split('.')[0]))) wanted = wanted.Where(pair => paths.Contains(pair.Key.Split('.')[0])).ToDictionary(pair => pair.Key, pair => pair.Value);
                // A table whose InEffect names a date column and the record's ID (tblApplicationPriceBookCategory: EffectiveDate:Application.ID) answers
                // a search by that date with each record's row in effect at it: the latest dated up to it, or of no date.
                string[] inEffect = ((table.ExtendedProperties["InEffect"] as string) ?? "").Split(':');
                object asOf = inEffect.Length != 2 ? null : wanted.Where(pair => pair.Key.Split('.').Last() == inEffect[0] && pair.Value is DateTime date && date != default(DateTime)).Select(pair => pair.Value).FirstOrDefault();
                Func<DataRow, DateTime> dated = held => table.Columns.Contains(inEffect[0]) && !held.IsNull(inEffect[0]) ? Convert.ToDateTime(held[inEffect[0]]) : DateTime.MinValue;
                IEnumerable<DataRow> candidates = asOf == null ? table.Rows.Cast<DataRow>().ToList() : table.Rows.Cast<DataRow>().Where(held => dated(held) <= (DateTime)asOf)
                    .GroupBy(held => Convert.ToString(held[inEffect[1]])).Select(rows => rows.OrderBy(dated).Last()).ToList();
                if (asOf != null) wanted = wanted.Where(pair => pair.Key.Split('.').Last() != inEffect[0]).ToDictionary(pair => pair.Key, pair => pair.Value);
                foreach (DataRow row in candidates)
                    if (wanted.All(pair =>
                    {
                        string name = pair.Key.Split('.').Last(), text = pair.Value.ToString();
                        bool condition = pair.Value is bool && pair.Key.Split('.')[0].EndsWith("Param") && table.Columns.Contains(name);
                        if (text == "" || !condition && pair.Value.GetType().IsValueType && pair.Value.Equals(Activator.CreateInstance(pair.Value.GetType()))) return true;
                        if (table.Columns.Contains(pair.Key)) return row[pair.Key].ToString() == text;
                        if (name == itemType.Name + "ID") name = "ObjectID";
                        if (table.Columns.Contains(name)) return row[name].ToString() == text;
                        return !(pair.Value is string) || row.ItemArray.Any(held => string.Equals(held.ToString(), text, StringComparison.OrdinalIgnoreCase));
                    }))
                    {
                        object record = Build(itemType, row, "");
                        // Its list of F that the row holds nothing of (PriceBookSelect's SellingPriceBookStructures) holds the rows of a held tblF
                        // that it owns (OwnerID, its ObjectID).
                        foreach (PropertyInfo property in Settable(itemType).Where(property => property.PropertyType.IsArray && ((Array)property.GetValue(record))?.Length == 0
                                     && row.Table.Columns.Contains("ObjectID") && !row.IsNull("ObjectID") && heldData.Tables["tbl" + property.PropertyType.GetElementType().Name]?.Columns.Contains("OwnerID") == true))
                            HeldList(record, property, "OwnerID = " + row["ObjectID"]);
                        found.Add(record);
                    }
            }
            object answer = Empty(answerType);
            Array answered = Array.CreateInstance(itemType, found.Count);
            found.ToArray().CopyTo(answered, 0);
            list.SetValue(answer, answered);
            answerType.GetProperty("ActualRecordsCount")?.SetValue(answer, found.Count);
            return answer;
        }

        /// <summary>An object's list of E, with the rows of the held tblE that the filter picks.</summary>
        private void HeldList(object whole, PropertyInfo property, string filter)
        {
            DataRow[] rows = heldData.Tables["tbl" + property.PropertyType.GetElementType().Name].Select(filter);
            Array heldItems = Array.CreateInstance(property.PropertyType.GetElementType(), rows.Length);
            for (int i = 0; i < rows.Length; i++) heldItems.SetValue(Build(property.PropertyType.GetElementType(), rows[i], ""), i);
            property.SetValue(whole, heldItems);
        }

        /// <summary>Adds to rows a new row of the held table for a sent object, its ID empty: each column the object's value of its name, else
        /// of that name under one of its objects (Product.ProductCode), else, for an XID, X's ObjectID or ID (Customer.ObjectID, Currency.ID)
        /// or, X its type, its own ObjectID; values left at their defaults (0, "") give none.</summary>
        private static void Raise(DataSet rows, DataTable held, object sent)
        {
            var flat = new Dictionary<string, object>();
            Flatten(sent, "", flat);
            foreach (var pair in flat.Where(pair => pair.Value.GetType().IsValueType && pair.Value.Equals(Activator.CreateInstance(pair.Value.GetType())) || "".Equals(pair.Value)).ToList()) flat.Remove(pair.Key);
            if (!rows.Tables.Contains(held.TableName)) rows.Tables.Add(held.Clone());
            DataTable table = rows.Tables[held.TableName];
            DataRow row = table.NewRow();
            foreach (DataColumn column in table.Columns.Cast<DataColumn>().Where(column => column != Key(table) && column.Expression == ""))
            {
                string name = column.ColumnName, subject = name.EndsWith("ID") ? name.Substring(0, name.Length - 2) : "?";
                string path = new[] { name, subject + ".ObjectID", subject + ".ID", subject == sent.GetType().Name ? "ObjectID" : "" }.FirstOrDefault(flat.ContainsKey)
                              ?? flat.Keys.FirstOrDefault(key => key.Split('.').Length == 2 && key.EndsWith("." + name) && !(sent.GetType().GetProperty(key.Split('.')[0])?.PropertyType.IsArray ?? true));
                if (path != null) row[column] = Convert.ChangeType(flat[path] is Enum ? flat[path].ToString() : flat[path], column.DataType);
            }
            table.Rows.Add(row);
        }

        /// <summary>A value held in one column; bytes (a stored file) too.</summary>
        private static bool IsSimple(Type type)
        {
            return type.IsPrimitive || type.IsEnum || type == typeof(string) || type == typeof(decimal) || type == typeof(DateTime) || type == typeof(byte[]);
        }

        private static IEnumerable<PropertyInfo> Settable(Type type)
        {
            return type.GetProperties().Where(property => property.CanRead && property.CanWrite && property.GetIndexParameters().Length == 0);
        }

        /// <summary>The simple values of an object by path; the element i > 0 of a list adds .i to the list's path.</summary>
        private static void Flatten(object value, string path, Dictionary<string, object> flat)
        {
            if (value == null) return;
            if (IsSimple(value.GetType())) flat[path] = value;
            else if (value is Array array)
                for (int i = 0; i < array.Length; i++) Flatten(array.GetValue(i), i == 0 ? path : path + "." + i, flat);
            else if (!(value is DataSet) && !(value is XmlNode))
                foreach (PropertyInfo property in Settable(value.GetType()))
                    Flatten(property.GetValue(value), path.Length == 0 ? property.Name : path + "." + property.Name, flat);
        }

        /// <summary>The object of a type from the columns of a row under a path, as Flatten writes them.</summary>
        private static object Build(Type type, DataRow row, string path)
        {
            if (IsSimple(type))
                return type.IsEnum ? Enum.Parse(type, row[path].ToString()) : Convert.ChangeType(row[path], type);
            Func<string, bool> holds = key => row.Table.Columns.Cast<DataColumn>().Any(column => (column.ColumnName == key || column.ColumnName.StartsWith(key + ".")) && !row.IsNull(column));
            if (type.IsArray)
            {
                var items = new List<object>();
                for (int i = 0; holds(i == 0 ? path : path + "." + i); i++) items.Add(Build(type.GetElementType(), row, i == 0 ? path : path + "." + i));
                Array array = Array.CreateInstance(type.GetElementType(), items.Count);
                items.ToArray().CopyTo(array, 0);
                return array;
            }
            object instance = Empty(type);
            foreach (PropertyInfo property in Settable(type))
            {
                string key = path.Length == 0 ? property.Name : path + "." + property.Name;
                if (holds(key)) property.SetValue(instance, Build(property.PropertyType, row, key));
                // A file the row does not hold (a template not uploaded) is none, not an empty one.
                else if (property.PropertyType == typeof(byte[])) property.SetValue(instance, null);
            }
            return instance;
        }

        /// <summary>Numbers each object of the tree whose ObjectState is Add, Added, Insert or New and whose ObjectID is not yet set; a value named
        /// after such an object's type (RepairOrderItemID) that held its temporary negative number then holds the new one.</summary>
        private static void Number(object item, ref int last)
        {
            var numbered = new Dictionary<string, object>();
            int next = last;
            Walk(item, value =>
            {
                PropertyInfo id = value.GetType().GetProperty("ObjectID"), state = value.GetType().GetProperty("ObjectState");
                if (id == null || state == null || !new[] { "Add", "Added", "Insert", "New" }.Contains(state.GetValue(value)?.ToString()) || Convert.ToInt64(id.GetValue(value)) > 0) return;
                object number = Convert.ChangeType(++next, id.PropertyType);
                if (Convert.ToInt64(id.GetValue(value)) < 0) numbered[value.GetType().Name + "ID=" + id.GetValue(value)] = number;
                id.SetValue(value, number);
            });
            Walk(item, value =>
            {
                foreach (PropertyInfo property in Settable(value.GetType()).Where(property => IsSimple(property.PropertyType)))
                    if (numbered.TryGetValue(property.Name + "=" + property.GetValue(value), out object number)) property.SetValue(value, number);
            });
            last = next;
        }

        private static void Walk(object value, Action<object> visit)
        {
            if (value == null || IsSimple(value.GetType()) || value is DataSet || value is XmlNode) return;
            if (value is Array array)
            {
                foreach (object item in array) Walk(item, visit);
                return;
            }
            visit(value);
            foreach (PropertyInfo property in Settable(value.GetType())) Walk(property.GetValue(value), visit);
        }

        /// <summary>Merges the sent tables; like a database, a table already held keeps its columns (a form's display columns are dropped).
        /// The IDs of the rows each table sends are noted in saved, and the numbers given in numbered (former ID: new one), which
        /// the other DataSets of the same call take too (LeadSave's contacts the new LeadID). Answers the number of rows held.</summary>
        private int MergeIntoHeld(DataSet data, Dictionary<string, object> saved, Dictionary<string, Dictionary<string, int>> numbered)
        {
            try
            {
                // Like a database, a new row without its own ID (none, 0 or a client's negative one) gets the next one,
                // and the new rows sent with it that hold its former ID in a column of that name take the new one (none and 0 alike).
                int rows = data.Tables.Cast<DataTable>().Sum(table => table.Select("", "", DataViewRowState.CurrentRows).Length);
                foreach (DataTable table in data.Tables)
                {
                    DataColumn key = Key(table), owner = table != data.Tables[0] ? Key(data.Tables[0]) : null;
                    if (key != null && key.DataType == typeof(int))
                    {
                        // (so is a changed row under a client's negative ID that names the record it is saved with, by that record's ID:
                        // a supplier return's line taken from the return pool; one that names none, a pool line left at 0, is no line of it)
                        foreach (DataRow row in table.Select("", "", DataViewRowState.Added | DataViewRowState.ModifiedCurrent).Where(row => row.RowState == DataRowState.Added ? row.IsNull(key) || (int)row[key] <= 0
                                     : !row.IsNull(key) && (int)row[key] < 0 && owner != null && table.Columns.Contains(owner.ColumnName) && Former(row, table.Columns[owner.ColumnName]) != "0"))
                        {
                            string former = row.IsNull(key) ? "0" : Convert.ToString(row[key]);
                            row[key] = Math.Max(MaxID(heldData.Tables[table.TableName], key.ColumnName), MaxID(table, key.ColumnName)) + 1;
                            if (!savedRecords.ContainsKey(table.TableName)) savedRecords[table.TableName] = new HashSet<string>();
                            savedRecords[table.TableName].Add(Convert.ToString(row[key]));
                            if (!numbered.ContainsKey(key.ColumnName)) numbered[key.ColumnName] = new Dictionary<string, int>();
                            if (!numbered[key.ColumnName].ContainsKey(former)) numbered[key.ColumnName][former] = (int)row[key];
                        }
                        // and, where a new row's reference is empty (a sale order's SaleOrderRef, or a column whose Path names the key: a generated
                        // purchase order's Reference, sent under the client's own number), the reference of its number
                        DataColumn reference = table.Columns.Cast<DataColumn>().FirstOrDefault(column => column.ColumnName == key.ColumnName.Substring(0, key.ColumnName.Length - 2) + "Ref"
                                                                                                         || Equals(heldData.Tables[table.TableName]?.Columns[column.ColumnName]?.ExtendedProperties["Path"], key.ColumnName));
                        if (reference?.DataType == typeof(string))
                            foreach (DataRow row in table.Select("", "", DataViewRowState.Added).Where(row => string.IsNullOrEmpty(row[reference] as string)))
                                row[reference] = Convert.ToString(row[key]);
                    }
                }
                // (and, as a database's default gives it, its empty CreatedDate the time it is saved: a call in the call history)
                foreach (DataTable table in data.Tables.Cast<DataTable>().Where(table => table.Columns["CreatedDate"]?.DataType == typeof(DateTime) && !table.Columns["CreatedDate"].ReadOnly))
                    foreach (DataRow row in table.Select("CreatedDate IS NULL", "", DataViewRowState.Added)) row["CreatedDate"] = DateTime.Now;
                foreach (DataTable table in data.Tables)
                    foreach (DataColumn column in table.Columns.Cast<DataColumn>().Where(column => numbered.ContainsKey(column.ColumnName) && table.TableName != "tbl" + column.ColumnName.Substring(0, column.ColumnName.Length - 2)))
                        // (and the changed rows that hold it where it was a client's negative one)
                        foreach (DataRow row in table.Select("", "", DataViewRowState.Added | DataViewRowState.ModifiedCurrent).Where(row => numbered[column.ColumnName].ContainsKey(Former(row, column))
                                                                                                     && (row.RowState == DataRowState.Added || Former(row, column).StartsWith("-"))))
                            row[column] = numbered[column.ColumnName][Former(row, column)];
                // A held table's Takes ("PurchaseOrderAddressID:AddressID") gives that column of its new rows, left empty or at a client's
                // negative ID, the ID the call gave a new row of the other key (a new supplier's purchase-order address, and its contact).
                foreach (DataTable table in data.Tables)
                {
                    string[] takes = ((heldData.Tables[table.TableName]?.ExtendedProperties["Takes"] as string) ?? "").Split(':');
                    if (takes.Length == 2 && table.Columns.Contains(takes[0]) && numbered.ContainsKey(takes[1]))
                        foreach (DataRow row in table.Select("", "", DataViewRowState.Added).Where(row => Former(row, table.Columns[takes[0]]) == "0" || Former(row, table.Columns[takes[0]]).StartsWith("-")))
                            row[takes[0]] = numbered[takes[1]].Values.First();
                }
                foreach (DataTable table in data.Tables)
                {
                    DataColumn key = Key(table);
                    if (key != null)
                        foreach (DataRow row in table.Select("", "", DataViewRowState.CurrentRows))
                        {
                            saved[key.ColumnName] = row[key];
                            if (!sentRecords.ContainsKey(table.TableName)) sentRecords[table.TableName] = new HashSet<string>();
                            sentRecords[table.TableName].Add(Convert.ToString(row[key]));
                        }
                    // Two sent rows of one ID (a record merged again into the set that holds it: a dealer return's lines) are held as one, the later.
                    DataTable sent = table;
                    var earlier = key == null ? new List<int>() : table.Rows.Cast<DataRow>().Select((row, index) => new { row, index })
                        .Where(pair => pair.row.RowState != DataRowState.Deleted && !pair.row.IsNull(key)).GroupBy(pair => Convert.ToString(pair.row[key]))
                        .SelectMany(rows => rows.Take(rows.Count() - 1)).Select(pair => pair.index).OrderByDescending(index => index).ToList();
                    if (earlier.Count > 0)
                    {
                        sent = table.Copy();
                        foreach (int index in earlier) sent.Rows.RemoveAt(index);
                    }
                    // A sent row of a held ID stands in the held row's place (a table held with a primary key merges so by itself).
                    DataTable held = heldData.Tables[table.TableName];
                    if (key != null && held != null && held.PrimaryKey.Length == 0 && held.Columns.Contains(key.ColumnName))
                    {
                        var sentIDs = new HashSet<string>(table.Rows.Cast<DataRow>().Select(row => Convert.ToString(row[key, row.RowState == DataRowState.Deleted ? DataRowVersion.Original : DataRowVersion.Current])));
                        foreach (DataRow row in held.Rows.Cast<DataRow>().Where(row => !row.IsNull(key.ColumnName) && sentIDs.Contains(Convert.ToString(row[key.ColumnName]))).ToList())
                            held.Rows.Remove(row);
                    }
                    object listedFor = held?.ExtendedProperties["Methods"];
                    if (held == null) savedTables.Add(table.TableName);
                    heldData.Merge(sent, false, held != null ? MissingSchemaAction.Ignore : MissingSchemaAction.Add);
                    // The held table keeps its own Methods, not those of the answer the client's table came in (they come back with it).
                    heldData.Tables[table.TableName].ExtendedProperties.Remove("Methods");
                    if (listedFor != null) heldData.Tables[table.TableName].ExtendedProperties["Methods"] = listedFor;
                    Hold(sent);
                }
                heldData.AcceptChanges();
                return rows;
            }
            catch (Exception ex)
            {
                heldData.RejectChanges();
                Console.WriteLine("merge skipped: " + ex.Message);
                return 0;
            }
        }

        /// <summary>A held table whose Holds property names the sent one (the rate list's ToBeInserted,ToBeUpdated: a rate save's new and
        /// changed rates) takes its rows too, each in place of its row of the same first column (the currency's rate) or added; after a colon
        /// only those holding that column (tblAddress45's tblAddress:CustomerID: a customer's addresses, not a site's or a supplier's); its computed
        /// columns compute (tblAddress81's DisplayAddress).</summary>
        private void Hold(DataTable sent)
        {
            foreach (DataTable holder in heldData.Tables.Cast<DataTable>().ToList())
            {
                string[] holds = ((holder.ExtendedProperties["Holds"] as string) ?? "").Split(',').Select(named => named.Split(':')).FirstOrDefault(named => named[0] == sent.TableName);
                if (holds == null) continue;
                // (a column whose Path names a column of the sent rows takes that one: tblContact's OwnerID, the saved customer's CustomerID)
                Func<DataColumn, string> from = column => sent.Columns.Contains(column.ExtendedProperties["Path"] as string ?? "") ? (string)column.ExtendedProperties["Path"] : column.ColumnName;
                foreach (DataRow row in sent.Select("", "", DataViewRowState.CurrentRows).Where(row => sent.Columns.Contains(from(holder.Columns[0]))
                                                                                                       && (holds.Length == 1 || sent.Columns.Contains(holds[1]) && !row.IsNull(holds[1]))))
                {
                    DataRow heldRow = holder.Rows.Cast<DataRow>().FirstOrDefault(other => Convert.ToString(other[0]) == Convert.ToString(row[from(holder.Columns[0])])) ?? holder.Rows.Add();
                    foreach (DataColumn column in holder.Columns.Cast<DataColumn>().Where(column => column.Expression == "" && sent.Columns.Contains(from(column)))) heldRow[column] = row[from(column)];
                }
            }
        }

        private static string Former(DataRow row, DataColumn column)
        {
            return row.IsNull(column) ? "0" : Convert.ToString(row[column]);
        }

        /// <summary>A table's own ID column: its name less the tbl prefix, and ID (tblStockTransfer or StockTransfer: StockTransferID), else the
        /// column its Key property names (tblCustomerSource: SourceID).</summary>
        private static DataColumn Key(DataTable table)
        {
            return table.Columns[(table.TableName.StartsWith("tbl") ? table.TableName.Substring(3) : table.TableName) + "ID"]
                   ?? (table.ExtendedProperties["Key"] is string key ? table.Columns[key] : null);
        }

        /// <summary>The column an argument names, less its type prefix of up to three small letters and a plural's s (iConnectionIDs: ConnectionID).</summary>
        private static string ColumnOf(string argument)
        {
            return System.Text.RegularExpressions.Regex.Replace(argument, "^[a-z]{1,3}(?=[A-Z])|s$", "");
        }

        private static int MaxID(DataTable table, string column)
        {
            return table == null || !table.Columns.Contains(column) ? 0 : table.Rows.Cast<DataRow>().Where(row => row.RowState != DataRowState.Deleted && !row.IsNull(column)).Select(row => Convert.ToInt32(row[column])).DefaultIfEmpty(0).Max();
        }

        /// <summary>The held tables whose name, less its tbl prefix and any number after it, occurs in the method's name
        /// (SiteListNew: tblSite; ProductAvailabilityList: tblProductAvailability and tblProductAvailability1),
        /// those whose extended property "Methods" names the method among others ("LeadDataList,LeadList"), and those a sent
        /// value names (LoadLookupList's SqltableName "tblSupplier"); in such a
        /// result table of no tbl prefix (RetailSaleMinimumData), a column named like the ID of a row the call saved gives that ID.</summary>
        private DataSet TablesNamedIn(string methodName, Dictionary<string, object> saved = null, IEnumerable<string> sentNames = null)
        {
            var answer = new DataSet(heldData.DataSetName);
            foreach (DataTable table in heldData.Tables)
            {
                bool listed = ((table.ExtendedProperties["Methods"] as string) ?? "").Split(',').Contains(methodName);
                // "-Method" in Methods keeps a table out of that method's answer though its name occurs in it (tblShift: -ShiftLastSelect).
                if (((table.ExtendedProperties["Methods"] as string) ?? "").Split(',').Contains("-" + methodName)) continue;
                // A table under a number that names its methods (tblSaleOrderSearch1) is those methods' list alone.
                if (!listed && table.TableName != table.TableName.TrimEnd("0123456789".ToCharArray()) && table.ExtendedProperties["Methods"] is string) continue;
                if (!listed && !(table.TableName.StartsWith("tbl") && methodName.Contains(table.TableName.Substring(3).TrimEnd("0123456789".ToCharArray())))
                    && !(sentNames != null && sentNames.Contains(table.TableName))) continue;
                DataTable result = table.Copy();
                answer.Tables.Add(result);
                if (listed && saved != null && !table.TableName.StartsWith("tbl"))
                    foreach (DataRow row in result.Rows)
                        foreach (DataColumn column in result.Columns)
                            if (saved.ContainsKey(column.ColumnName)) row[column] = saved[column.ColumnName];
            }
            // A table found by a name that stands in the method's name only inside a longer one's (tblEmployee in EmployeeCategoryList,
            // beside tblEmployeeCategory), and not listed for it, comes after the others, so that a list bound to the first table shows the one the method names.
            Func<DataTable, string> named = table => table.TableName.StartsWith("tbl") ? table.TableName.Substring(3).TrimEnd("0123456789".ToCharArray()) : "";
            Func<string, IEnumerable<int>> at = name => Enumerable.Range(0, Math.Max(0, methodName.Length - name.Length + 1)).Where(index => name.Length > 0 && string.CompareOrdinal(methodName, index, name, 0, name.Length) == 0);
            var byName = answer.Tables.Cast<DataTable>().Where(table => at(named(table)).Any() && !((table.ExtendedProperties["Methods"] as string) ?? "").Split(',').Contains(methodName)).ToList();
            foreach (DataTable table in byName.Where(table => at(named(table)).All(index => byName.Any(longer => named(longer).Length > named(table).Length
                         && at(named(longer)).Any(start => start <= index && index + named(table).Length <= start + named(longer).Length)))).ToList())
            {
                answer.Tables.Remove(table);
                answer.Tables.Add(table);
            }
            // A table a method's Methods names under a number (tblSaleOrderSearch1) is that method's list of the table of its name
            // less the number (a server list of other columns, with its tick column bSelect), and answers in its stead where
            // that table comes only by its name (one the method names too stays, with its numbered companion).
            var numberedLists = new HashSet<string>();
            foreach (DataTable table in answer.Tables.Cast<DataTable>().ToList())
            {
                // (or under the name its Name property gives: tblConnection6, connection 45's components, as ReconciliationConnectionList's tblConnection1)
                string plain = table.ExtendedProperties["Name"] as string ?? table.TableName.TrimEnd("0123456789".ToCharArray());
                if (plain == table.TableName || !((table.ExtendedProperties["Methods"] as string) ?? "").Split(',').Contains(methodName)) continue;
                // A list marked Joins (tblConnection5) answers in another area's list of the same table for the method (tblConnection4:
                // ReconciliationConnectionList), its columns, rows and properties (Of) added; or in the table its Joins names, which the method
                // lists under that name (tblProspectDetailList2: tblProspectDetailList, a saved customer's details beside the held prospects').
                if ((numberedLists.Contains(plain) || Equals(table.ExtendedProperties["Joins"], plain) && answer.Tables.Contains(plain)) && table.ExtendedProperties.ContainsKey("Joins"))
                {
                    answer.Tables.Remove(table);
                    table.TableName = plain;
                    answer.Tables[plain].Merge(table, false, MissingSchemaAction.Add);
                    foreach (System.Collections.DictionaryEntry property in table.ExtendedProperties)
                        if (!answer.Tables[plain].ExtendedProperties.ContainsKey(property.Key)) answer.Tables[plain].ExtendedProperties[property.Key] = property.Value;
                    continue;
                }
                if (answer.Tables.Contains(plain) && ((answer.Tables[plain].ExtendedProperties["Methods"] as string) ?? "").Split(',').Contains(methodName)) continue;
                // (in a load of one record for its form also where that table does not come by its name: a customer's saved tblContactCommunication, for CustomerAllDataLoad)
                bool load = System.Text.RegularExpressions.Regex.IsMatch(methodName, "(LoadData[A-Za-z]*|AllDataLoad)$");
                DataTable savedPlain = answer.Tables.Contains(plain) ? answer.Tables[plain] : load && savedTables.Contains(plain) ? heldData.Tables[plain] : null;
                // In such a load, a save's answer, or a list whose Lists names that table (tblNetwork4: a network edited), a row of the list that a client's save sent to its table held before takes the values saved there, in its place
                // (a customer's edited address, which tblAddress holds beside other areas' addresses; the columns it does not hold stay the list's;
                // a dealer return's received quantity, DealerReturnSaleOrderSaveWithTransactionByte's tblDealerReturnDetail44).
                DataTable held = heldData.Tables[plain];
                if ((load || methodName.Contains("Save") || Equals(table.ExtendedProperties["Lists"], plain)) && held != null && !savedTables.Contains(plain) && sentRecords.ContainsKey(plain) && Key(held) != null && table.Columns.Contains(Key(held).ColumnName))
                    foreach (DataRow row in table.Rows)
                    {
                        DataRow record = held.Rows.Cast<DataRow>().LastOrDefault(other => Convert.ToString(other[Key(held)]) == Convert.ToString(row[Key(held).ColumnName]) && sentRecords[plain].Contains(Convert.ToString(other[Key(held)])));
                        if (record != null)
                            foreach (DataColumn column in held.Columns.Cast<DataColumn>().Where(column => table.Columns.Contains(column.ColumnName) && !record.IsNull(column)))
                                row[column.ColumnName] = record[column];
                    }
                if (savedPlain != null)
                {
                    // The records saved under its plain name where the table holds only those (a new dealer's tblCustomer) are in the list, as saved.
                    DataColumn key = Key(savedPlain);
                    if (key != null && table.Columns.Contains(key.ColumnName) && savedTables.Contains(plain))
                    {
                        var savedIDs = new HashSet<string>(savedPlain.Rows.Cast<DataRow>().Select(row => Convert.ToString(row[key])));
                        foreach (DataRow row in table.Rows.Cast<DataRow>().Where(row => savedIDs.Contains(Convert.ToString(row[key.ColumnName]))).ToList()) table.Rows.Remove(row);
                        var listed = table.Rows.Cast<DataRow>().ToList();
                        table.Merge(savedPlain, false, MissingSchemaAction.Ignore);
                        // with the empty value (0, "", false) where the list's own rows have a value and the saved one none, as a server's select reads it
                        foreach (DataRow row in table.Rows.Cast<DataRow>().Except(listed))
                            foreach (DataColumn column in table.Columns.Cast<DataColumn>().Where(column => row.IsNull(column) && listed.Any(other => !other.IsNull(column))))
                                row[column] = column.DataType == typeof(string) ? "" : Activator.CreateInstance(column.DataType);
                    }
                    if (answer.Tables.Contains(plain)) answer.Tables.Remove(plain);
                }
                table.TableName = plain;
                numberedLists.Add(plain);
            }
            // A list whose Lists property names a table (tblEmployeeSearch: tblEmployee) lists too the new records a client saved
            // in it, by the columns they share, the others at their default (tblProspectDetailList's bLead, a new lead's), else empty (0, "", false; none
            // for a date or a picture), as a server's search of its records finds them; a
            // list's column whose Path property names a column of the records (an API object's, the repair list's Reference: OrderReference,
            // its RepairOrderID: ObjectID) takes that one.
            foreach (DataTable list in answer.Tables.Cast<DataTable>().Where(table => heldData.Tables.Contains(table.ExtendedProperties["Lists"] as string ?? "")))
            {
                DataTable records = heldData.Tables[(string)list.ExtendedProperties["Lists"]];
                DataColumn key = Key(records) ?? records.Columns["ObjectID"];
                Func<DataColumn, string> path = column => column.ExtendedProperties["Path"] as string;
                // (records of no ID column are all listed: a file's rows an import inserted, tblImportData)
                bool made = key == null;
                // (a record of several items, RepairOrderItems.ObjectID and RepairOrderItems.1.ObjectID, lists a row for each, by the first
                // Path of a part; a Path after a colon reads that column of a held table's row by its key: Customer.ObjectID:tblCustomer52.CustomerName)
                Func<string, int, string> nth = (name, item) => item == 0 || name.IndexOf('.') < 0 ? name : name.Insert(name.IndexOf('.'), "." + item);
                Func<string, int, string> part = (name, item) => records.Columns.Contains(nth(name, item)) ? nth(name, item) : name;
                string items = list.Columns.Cast<DataColumn>().Select(path).FirstOrDefault(name => name != null && name.Contains(".") && !name.Contains(":"));
                DataColumn listKey = made ? null : list.Columns.Cast<DataColumn>().FirstOrDefault(column => path(column) == key.ColumnName) ?? list.Columns[key.ColumnName];
                if (!made && (!savedRecords.ContainsKey(records.TableName) || listKey == null)) continue;
                foreach (DataRow record in records.Rows.Cast<DataRow>().Where(row => made || savedRecords[records.TableName].Contains(Convert.ToString(row[key]))
                                                                                 && !list.Rows.Cast<DataRow>().Any(listed => Convert.ToString(listed[listKey]) == Convert.ToString(row[key]))))
                for (int item = 0; item == 0 || items != null && records.Columns.Contains(nth(items, item)) && !record.IsNull(nth(items, item)); item++)
                {
                    DataRow row = list.NewRow();
                    foreach (DataColumn column in list.Columns)
                    {
                        // (a column named after the record's subject, SiteName, by its plain name, Name, where the record has no such column)
                        string name = path(column) ?? (records.Columns.Contains(column.ColumnName) && !record.IsNull(column.ColumnName) ? column.ColumnName : key != null && column.ColumnName.StartsWith(key.ColumnName.Substring(0, key.ColumnName.Length - 2)) ? column.ColumnName.Substring(key.ColumnName.Length - 2) : "");
                        // (joins in turn, AcceleratorID:tblAcceleratorNetwork.NetworkID:tblNetwork.Name, a table of no key by the column of the
                        // former's name, list the values of all the rows they reach: an accelerator's networks)
                        string[] hops = name.Split(':');
                        object value = hops.Length > 1 || !records.Columns.Contains(part(name, item)) ? null : record[part(name, item)];
                        IEnumerable<object> reached = hops.Length > 1 && records.Columns.Contains(part(hops[0], item)) ? new[] { record[part(hops[0], item)] } : new object[0];
                        for (int hop = 1; hop < hops.Length; hop++)
                        {
                            string[] next = hops[hop].Split('.');
                            DataTable joined = heldData.Tables[next[0]];
                            DataColumn by = joined == null ? null : joined.PrimaryKey.FirstOrDefault() ?? Key(joined) ?? joined.Columns[hops[hop - 1].Split('.').Last()];
                            var keys = new HashSet<string>(reached.Select(Convert.ToString));
                            reached = by == null || !joined.Columns.Contains(next[1]) ? new object[0]
                                : joined.Rows.Cast<DataRow>().Where(held => keys.Contains(Convert.ToString(held[by]))).Select(held => held[next[1]]).Distinct().ToList();
                            value = reached.Count() > 1 ? string.Join(", ", reached) : reached.FirstOrDefault();
                        }
                        row[column] = value != null && value != DBNull.Value && (column.DataType == typeof(string) || Convert.ToString(value) != "") ? value : column.DefaultValue != DBNull.Value ? column.DefaultValue
                                     : column.DataType == typeof(string) ? "" : column.DataType.IsValueType && column.DataType != typeof(DateTime) ? Activator.CreateInstance(column.DataType) : DBNull.Value;
                    }
                    // (numbered in the list, as the server's table numbers the rows it inserts)
                    if (made && Key(list) != null && Key(list).DataType == typeof(int)) row[Key(list)] = MaxID(list, Key(list).ColumnName) + 1;
                    list.Rows.Add(row);
                }
                list.AcceptChanges();
            }
            // A cross-tab whose Cells property names its table of IDs and the held records' column (dsMatrix: dsMatrixID:tblVolumeBonus.Commission)
            // answers each cell after its first column with that column of the record whose ID the same cell of the IDs holds, as a server builds it.
            foreach (DataTable table in answer.Tables.Cast<DataTable>())
            {
                string[] cells = ((table.ExtendedProperties["Cells"] as string) ?? "").Split(':', '.');
                if (cells.Length != 3 || !answer.Tables.Contains(cells[0]) || !heldData.Tables.Contains(cells[1])) continue;
                DataTable ids = answer.Tables[cells[0]], records = heldData.Tables[cells[1]];
                for (int row = 0; row < Math.Min(table.Rows.Count, ids.Rows.Count); row++)
                    for (int column = 1; column < Math.Min(table.Columns.Count, ids.Columns.Count); column++)
                    {
                        DataRow record = records.Rows.Cast<DataRow>().FirstOrDefault(held => Convert.ToString(held[Key(records)]) == Convert.ToString(ids.Rows[row][column]));
                        if (record != null) table.Rows[row][column] = record.IsNull(cells[2]) ? DBNull.Value : Convert.ChangeType(record[cells[2]], table.Columns[column].DataType);
                    }
                table.AcceptChanges();
            }
            // A table whose Relation property names its parent (SaleToDetail:tblSaleByWarehouseStatus.SaleOrderID, a list and its
            // detail rows) comes related to it, by the column of that name, when both are answered.
            foreach (DataTable child in answer.Tables.Cast<DataTable>().ToList())
            {
                string[] relation = ((child.ExtendedProperties["Relation"] as string) ?? "").Split(':', '.');
                if (relation.Length == 3 && answer.Tables.Contains(relation[1]))
                    answer.Relations.Add(relation[0], answer.Tables[relation[1]].Columns[relation[2]], child.Columns[relation[2]], false);
            }
            // A table whose Keyless property is set (tblProductList) answers with no key, as the server's list has none: the key the stand-in
            // holds its rows by (PurchaseOrderDetailID) does not reach the client, which adds rows of its own with none (the box label's "<<Not Set>>").
            foreach (DataTable table in answer.Tables.Cast<DataTable>().Where(table => table.ExtendedProperties["Keyless"] != null))
            {
                DataColumn[] key = table.PrimaryKey;
                table.PrimaryKey = null;
                foreach (DataColumn column in key) column.AllowDBNull = true;
            }
            return Joined(answer);
        }

        /// <summary>A column whose Path joins a held table (SenderID:tblEmployee.FullName, a message's sender; LeadID:tblLeadContact.DisplayName,
        /// a listed lead's name) answers, where empty or at its default (a despatch line's received 0), that column of the table's row holding the row's value in its column of that name, else its key.</summary>
        private DataSet Joined(DataSet answer)
        {
            foreach (DataTable table in answer.Tables)
                foreach (DataColumn column in table.Columns.Cast<DataColumn>().Where(column => column.Expression == ""))
                {
                    string[] join = ((column.ExtendedProperties["Path"] as string) ?? "").Split(':', '.');
                    if (join.Length != 3 || !table.Columns.Contains(join[0]) || !heldData.Tables.Contains(join[1])) continue;
                    DataTable joined = heldData.Tables[join[1]];
                    DataColumn by = joined.Columns[join[0]] ?? Key(joined);
                    if (by == null || !joined.Columns.Contains(join[2])) continue;
                    foreach (DataRow row in table.Rows.Cast<DataRow>().Where(row => row.RowState != DataRowState.Deleted && (Convert.ToString(row[column]) == "" || Equals(row[column], column.DefaultValue)) && !row.IsNull(join[0])))
                    {
                        DataRow record = joined.Rows.Cast<DataRow>().LastOrDefault(other => other.RowState != DataRowState.Deleted && Convert.ToString(other[by]) == Convert.ToString(row[join[0]]));
                        if (record == null || record.IsNull(join[2])) continue;
                        bool atRest = row.RowState == DataRowState.Unchanged;
                        row[column] = record[join[2]];
                        if (atRest) row.AcceptChanges();
                    }
                }
            return answer;
        }

        /// <summary>A call for one record answers, like a database, only that record's rows of each table that has its column (none
        /// for a new record, ID -1 in a read of one, 0 in a load of one for its form, DespatchLoadDataNew): a value above 0 named after a subject of the method's name and ID (SaleOrderDataList's SaleOrderID), or, under a type
        /// prefix of up to three small letters, after the method's name less its last word or its Data (InvoiceList's iInvoiceID, LeadDataList's iLeadID; a search's
        /// iProductID, ConnectionProductSearchByConnectionTypeAndPrepay's, names no record of it).</summary>
        private static DataSet OfRecord(DataSet answer, string methodName, Dictionary<ParameterInfo, object> values)
        {
            Func<DataTable, string> plain = table => (table.TableName.StartsWith("tbl") ? table.TableName.Substring(3) : table.TableName).TrimEnd("0123456789".ToCharArray());
            Func<ParameterInfo, bool> bareID = parameter => parameter.Name == "iID" || parameter.Name == "ID";
            foreach (var pair in values.Where(pair => pair.Value is int id && id >= -1 && pair.Key.Name.EndsWith("ID")))
            {
                // (a name in camel case names its column all the same: CurrencyRatelist's currencyID, CurrencyID)
                string argument = System.Text.RegularExpressions.Regex.Replace(pair.Key.Name, "^[a-z](?=[a-z]{3,}[A-Z])", first => first.Value.ToUpper());
                string column = System.Text.RegularExpressions.Regex.Replace(argument, "^[a-z]{1,3}(?=[A-Z])", "");
                // An argument that a table's Of property names sends that table's ID under another name (tblCommissionStatement:
                // CommissionStatementWithNetworkList's iConnectionStatementID): it reads that one record, -1 a new one; or, after a colon, the
                // ID of that column (tblCustomerCommunicationHistory, iLeadID:LeadID: LeadCommunicationHistoryList answers that lead's calls).
                // (Of may name several, split by commas: tblProductSearch3's iNetworkID:NetworkID,iShowTariff:ShowTariff.)
                Func<DataTable, string> ofPair = table => ((table.ExtendedProperties["Of"] as string) ?? "").Split(',').FirstOrDefault(named => named.Split(':')[0] == pair.Key.Name) ?? "";
                DataTable of = answer.Tables.Cast<DataTable>().FirstOrDefault(table => ofPair(table) != "" && (Key(table) != null || ofPair(table).Contains(":")));
                if (of != null) column = ofPair(of).Split(':').Skip(1).FirstOrDefault() ?? Key(of).ColumnName;
                // A bare ID (CustomerList's iID) is the record of the table the method's name begins with.
                if (column == "ID") column = answer.Tables.Cast<DataTable>().Where(table => plain(table).Length > 0 && methodName.StartsWith(plain(table)) && table.Columns.Contains(plain(table) + "ID"))
                                                   .Select(table => plain(table) + "ID").FirstOrDefault()
                                                   // (or of the word it begins with, where a table holds its ID: CustomerContactList's CustomerID)
                                                   ?? new[] { System.Text.RegularExpressions.Regex.Match(methodName, "^[A-Z][a-z]+").Value + "ID" }.FirstOrDefault(name => answer.Tables.Cast<DataTable>().Any(table => table.Columns.Contains(name))) ?? column;
                string subject = column.Substring(0, column.Length - 2);
                if (subject.Length == 0) continue;
                // An ID that a table's Methods names with the method (DespatchList(-1), a new despatch's structure; SupplierList(0), a new supplier) is a new record there too.
                bool marked = of != null || answer.Tables.Cast<DataTable>().Any(table => ((table.ExtendedProperties["Methods"] as string) ?? "").Split(',').Contains(methodName + "(" + pair.Value + ")"));
                // ID -1 is a new record in a read of one (PurchaseOrderSelect, SiteData, GetEmployee; under a type prefix a DataList too,
                // LeadDataList's iLeadID), elsewhere all of them (SupplierList); InvoiceList(-1), the free-text invoice's new one, is so marked.
                if ((int)pair.Value == -1 && !marked && !System.Text.RegularExpressions.Regex.IsMatch(methodName, "^(Get" + subject + "|" + subject + "(Select|Data|ListForBind[A-Za-z]*" + (column != argument ? "|DataList" : "") + "))$")) continue;
                // ID 0 is a new record in a load of the subject's record for its form (DespatchLoadDataNew's iDespatchID, CustomerAllDataLoad's
                // iCustomerID; elsewhere 0 is all, TitleList): none of the saved ones, only rows held under no saved ID yet (0 or below), and of those
                // none that another owner holds (its OwnerID: a supplier's contact, which Contact holds beside the customers').
                // So does another record that such a load names by a table's Of (DespatchLoadDataNew's iSaleID, tblSaleOrder's: the sale's rows).
                bool own = System.Text.RegularExpressions.Regex.IsMatch(methodName, "^" + subject + "(LoadData[A-Za-z]*|AllDataLoad)$");
                bool another = !own && of != null && System.Text.RegularExpressions.Regex.IsMatch(methodName, "(LoadData[A-Za-z]*|AllDataLoad)$");
                bool load = own || another, none = (int)pair.Value == 0;
                IEnumerable<DataTable> tables = answer.Tables.Cast<DataTable>().Where(table => table.Columns.Contains(column));
                // Elsewhere ID 0 is all (a search's ChannelID), but a bare one of a list's owner owns no rows yet of the tables not named after it (CustomerContactList(0): a new dealer's contacts).
                if (none && !load && !marked && !bareID(pair.Key)) continue;
                if (none && !load && !marked) tables = tables.Where(table => !plain(table).StartsWith(subject));
                // Not named in the method's name, the ID still picks the rows of its own table (DealerListForSale's CustomerID: tblCustomer).
                bool bare = column == argument || bareID(pair.Key) || of != null;
                if (!load && !(bare ? methodName.Contains(subject) : System.Text.RegularExpressions.Regex.IsMatch(methodName, "^" + subject + "(Data)?[A-Z][a-z]*$")))
                {
                    // (A new record that a table's Methods marks, ListDealerReturnItems(-1), a new dealer return's lines, holds none of its rows.)
                    if (!bare && marked && (int)pair.Value == -1)
                        foreach (DataTable table in answer.Tables.Cast<DataTable>().Where(table => ((table.ExtendedProperties["Methods"] as string) ?? "").Split(',').Contains(methodName + "(-1)")))
                            table.Rows.Clear();
                    if (!bare) continue;
                    // (and the tables whose Of names it, where the method's name does not: tblProductSearch3's iNetworkID:NetworkID, a network's tariffs;
                    // tblProspectDetailList's and tblContact's iOwnerID:OwnerID, a prospect's details and contacts)
                    tables = tables.Where(table => plain(table) == subject || of != null && ofPair(table) == ofPair(of));
                }
                // A new record (ID -1) is none of the held ones: its tables come with no rows.
                foreach (DataTable table in tables.ToList())
                    foreach (DataRow row in table.Rows.Cast<DataRow>().Where(row => none ? !row.IsNull(column) && Convert.ToInt64(row[column]) > 0 || table.Columns.Contains("OwnerID") && !row.IsNull("OwnerID") && row.IsNull(column) : !row.IsNull(column) && Convert.ToString(row[column]) != pair.Value.ToString()).ToList())
                        table.Rows.Remove(row);
                // A row of no such ID is the record's through a row of it that it names (a new phone of a lead's contact: its LeadContactID).
                foreach (DataTable table in tables.Where(table => !none).ToList())
                    foreach (DataRow row in table.Rows.Cast<DataRow>().Where(row => row.IsNull(column) && !tables.Any(other => other != table && Key(other) != null && table.Columns.Contains(Key(other).ColumnName)
                                                                                 && other.Rows.Cast<DataRow>().Any(kept => Convert.ToString(kept[Key(other)]) == Convert.ToString(row[Key(other).ColumnName])))).ToList())
                        table.Rows.Remove(row);
                // (and of a table without the column the rows that name a kept row by its table's key: the sale's lines' items, its connections' components)
                foreach (DataTable table in answer.Tables.Cast<DataTable>().Where(table => another && !none && !table.Columns.Contains(column)).ToList())
                {
                    var named = tables.Where(kept => Key(kept) != null && table.Columns.Contains(Key(kept).ColumnName)).ToList();
                    foreach (DataRow row in table.Rows.Cast<DataRow>().Where(row => named.Count > 0 && !named.Any(kept => kept.Rows.Cast<DataRow>().Any(held => Convert.ToString(held[Key(kept)]) == Convert.ToString(row[Key(kept).ColumnName])))).ToList())
                        table.Rows.Remove(row);
                }
                // (where an Of names the ID, a table the method lists that has no such column answers the records the kept rows name by its
                // key: the sale order and the connection of a sale order's line, SaleReturnListExistingSaleOrderBySaleOrderDetailID)
                foreach (DataTable table in answer.Tables.Cast<DataTable>().Where(table => of != null && !none && !table.Columns.Contains(column) && Key(table) != null
                             && ((table.ExtendedProperties["Methods"] as string) ?? "").Split(',').Contains(methodName) && tables.Any(kept => kept.Columns.Contains(Key(table).ColumnName))).ToList())
                {
                    var named = new HashSet<string>(tables.Where(kept => kept.Columns.Contains(Key(table).ColumnName)).SelectMany(kept => kept.Rows.Cast<DataRow>()).Select(row => Convert.ToString(row[Key(table).ColumnName])));
                    foreach (DataRow row in table.Rows.Cast<DataRow>().Where(row => !named.Contains(Convert.ToString(row[Key(table)]))).ToList())
                        table.Rows.Remove(row);
                }
            }
            // A text that a table's Methods names with the method (tblWorkstation's WorkstationList(-1), the key of a workstation new from the list) is a new record: none of its rows.
            foreach (var pair in values.Where(pair => pair.Value is string))
                foreach (DataTable table in answer.Tables.Cast<DataTable>().Where(table => ((table.ExtendedProperties["Methods"] as string) ?? "").Split(',').Contains(methodName + "(" + pair.Value + ")")))
                    table.Rows.Clear();
            // A text or another argument of no ID that a table's Of property names (tblTrackableNumber1's TrackableNo: TrackableNumberListForNo's;
            // after a colon a column held only to pick them, which the answer leaves out, tblProductSearch3's iShowTariff:ShowTariff: the
            // connection product search's tariffs for 1, its handsets for 0; so an ID too where that column's name is no ID's, tblHandsetTariffMatrix1's
            // NetworkID:Network, a network's handset/tariff matrix) answers its rows of that value; an empty text, a search's field left
            // blank, picks none out (tblCustomerSearch's VATNumber: the dealer's check of its VAT number finds the dealers holding it). So does
            // an ID above 0 that it names alone, a column of the table (a search's type, tblCustomerSearch4's CustomerTypeID; 0 is all). After a
            // ~ it names the columns one of which holds the text, in any case, as a search by part of a name finds it (tblLeadSearchList's strName~DisplayName).
            foreach (var pair in values.Where(pair => pair.Value is string ? (string)pair.Value != "" : !pair.Key.Name.EndsWith("ID") || pair.Value is int id && id > 0))
                foreach (DataTable table in answer.Tables)
                    foreach (string[] named in ((table.ExtendedProperties["Of"] as string) ?? "").Split(',').Select(named => named.Split(':'))
                                 .Where(named => named[0].Split('~')[0] == pair.Key.Name && (!pair.Key.Name.EndsWith("ID") || named.Length == 1 && table.Columns.Contains(named[0])
                                                                                   || named.Length == 2 && !named[1].EndsWith("ID"))).ToList())
                    {
                        string[] holding = named[0].Split('~').Skip(1).ToArray();
                        // (a column of IDs, tblAcceleratorList's Network:NetworkIDs, an accelerator's networks as its Path lists them: the rows listing the ID, 0 all)
                        bool several = named.Last().EndsWith("IDs");
                        foreach (DataRow row in table.Rows.Cast<DataRow>().Where(row => holding.Length > 0 ? !holding.Any(column => Convert.ToString(row[column]).IndexOf(Convert.ToString(pair.Value), StringComparison.OrdinalIgnoreCase) >= 0)
                                                                                                      : several ? !Equals(pair.Value, 0) && !Convert.ToString(row[named.Last()]).Split(',').Select(id => id.Trim()).Contains(Convert.ToString(pair.Value))
                                                                                                      : Convert.ToString(row[named.Last()]) != Convert.ToString(pair.Value)).ToList())
                            table.Rows.Remove(row);
                        if (named.Length > 1) table.Columns.Remove(named[1]);
                    }
            // A list of IDs (ProductAvailabilityList's TrackableItemIDs) answers, of each table keyed by that ID (its first column), the rows listed.
            foreach (var pair in values.Where(pair => pair.Value is int[] && pair.Key.Name.EndsWith("IDs")))
            {
                string column = System.Text.RegularExpressions.Regex.Replace(pair.Key.Name, "^[a-z]{1,3}(?=[A-Z])", "").TrimEnd('s');
                var ids = ((int[])pair.Value).Select(id => id.ToString()).ToList();
                foreach (DataTable table in answer.Tables.Cast<DataTable>().Where(table => table.Columns.Count > 0 && table.Columns[0].ColumnName == column))
                    foreach (DataRow row in table.Rows.Cast<DataRow>().Where(row => !ids.Contains(Convert.ToString(row[column]))).ToList())
                        table.Rows.Remove(row);
            }
            return answer;
        }

        /// <summary>A combined call's answer (ManagerListManagerLookUpListLoadLookupListSite: the compressed answers of the calls
        /// its name joins, in order): element i holds the held tables whose Methods property names the method and i after a #
        /// ("ManagerListManagerLookUpListLoadLookupListSite#5"); an element that no table names holds an empty DataSet.</summary>
        private object[] CombinedAnswer(string methodName)
        {
            var listed = heldData.Tables.Cast<DataTable>().SelectMany(table => ((table.ExtendedProperties["Methods"] as string) ?? "").Split(',')
                .Where(name => name.StartsWith(methodName + "#")).Select(name => new { table, index = int.Parse(name.Substring(methodName.Length + 1)) })).ToList();
            var answer = new object[listed.Select(pair => pair.index + 1).DefaultIfEmpty(0).Max()];
            for (int i = 0; i < answer.Length; i++)
            {
                var data = new DataSet(heldData.DataSetName);
                foreach (var pair in listed.Where(pair => pair.index == i)) data.Tables.Add(pair.table.Copy());
                answer[i] = Compress(data);
            }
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

        /// <summary>A DataSet the client sent compressed (its CompressDataset: the format of Compress), or a string (PriceBookModel.Compress's lines), or null for other bytes.</summary>
        private static object Decompress(byte[] bytes)
        {
            try
            {
                using (var inflate = new DeflateStream(new MemoryStream(bytes), CompressionMode.Decompress))
                {
                    object data = new BinaryFormatter().Deserialize(inflate);
                    return data is DataSet || data is string ? data : null;
                }
            }
            catch (Exception) { return null; }
        }

        /// <summary>Records sent compressed as lines (a string, PriceBookCommissionSaveWithCompression's products: a record a line, its values split
        /// by '|') are held in the table whose Lines property names the method and, after a colon, the columns of the values in order (an empty name, a value not held); each in place
        /// of the held row of the table's primary key, its other columns kept (a new row's at their defaults; values of columns the table lacks or
        /// computes are dropped), as a server's save of each line. Answers the number of rows held.</summary>
        private int HoldLines(string text, string methodName)
        {
            foreach (DataTable table in heldData.Tables)
            {
                string[] lines = ((table.ExtendedProperties["Lines"] as string) ?? "").Split(':');
                if (lines.Length != 2 || lines[0] != methodName) continue;
                string[] columns = lines[1].Split('|');
                int held = 0;
                foreach (string[] values in text.Split(new[] { '\r', '\n' }, StringSplitOptions.RemoveEmptyEntries).Select(line => line.Split('|')))
                {
                    Func<DataColumn, object> value = column => Array.IndexOf(columns, column.ColumnName) is int i && i >= 0 && i < values.Length && values[i] != ""
                        ? Convert.ChangeType(values[i], column.DataType) : null;
                    object[] key = table.PrimaryKey.Select(value).ToArray();
                    DataRow row = (key.Length > 0 && key.All(part => part != null) ? table.Rows.Find(key) : null) ?? table.NewRow();
                    foreach (DataColumn column in table.Columns.Cast<DataColumn>().Where(column => column.Expression == "" && value(column) != null))
                        row[column] = value(column);
                    if (row.RowState == DataRowState.Detached) table.Rows.Add(row);
                    held++;
                }
                table.AcceptChanges();
                return held;
            }
            return 0;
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
            // (a DataSet sent compressed, SaleOrderRetailSaveAndReturnMinimum's sale with its connection, shows its tables too)
            if (value is byte[] bytes) return "byte[" + bytes.Length + "]" + (Decompress(bytes) is DataSet sent ? Show(sent) : "");
            var flat = new Dictionary<string, object>();
            if (!IsSimple(value.GetType())) Flatten(value, "", flat);
            if (flat.Count > 0) return "{" + string.Join(" ", flat.Where(pair => !(pair.Value is ValueType) || !pair.Value.Equals(Activator.CreateInstance(pair.Value.GetType()))).Select(pair => pair.Key + "=" + pair.Value)) + "}";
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
