/*
 * Declares the completion events of the wsMain SOAP client for its connection definition,
 * component and service provider operations, each typed by its own handler delegate. The class is
 * partial and derives from SoapHttpClientProtocol, so these events belong to the same client
 * object as the rest of wsMain. Only code inside wsMain, in any of its partial parts, can raise
 * them, because a C# event can be invoked only from within its declaring type.
 */
namespace Calritro.View.Common.ws {
    using System.Web.Services;
    using System.Web.Services.Protocols;
    using System.Xml.Serialization;
    
    
    public partial class wsMain : System.Web.Services.Protocols.SoapHttpClientProtocol {
        /// <summary>
        /// As a field-like event, its backing delegate stays null until a handler is added with +=,
        /// so any code that raises it must check for null first.
        /// </summary>
        public event ListConnectionDefinitionForServiceProviderCompletedEventHandler ListConnectionDefinitionForServiceProviderCompleted;
        
        public event ListConnectionDefinitionForSychronisingIDCompletedEventHandler ListConnectionDefinitionForSychronisingIDCompleted;
        
        public event ListConnectionDefinitionForGlobalIDCompletedEventHandler ListConnectionDefinitionForGlobalIDCompleted;

        /// <summary>
        /// Handlers are stored per instance, so subscribing on one wsMain client receives nothing
        /// raised by another instance.
        /// </summary>
        public event ConnectioDefinitionListCompletedEventHandler ConnectioDefinitionListCompleted;

        public event ConnectioDefinitionAttributeListCompletedEventHandler ConnectioDefinitionAttributeListCompleted;
        
        public event ConnectioDefinitionCommisionListCompletedEventHandler ConnectioDefinitionCommisionListCompleted;
        
        public event ConnectioDefinitionListWithLookUpDataCompletedEventHandler ConnectioDefinitionListWithLookUpDataCompleted;
        
        /// <summary>
        /// Adding the same handler twice makes it run twice per raise, and removing it once takes
        /// out only one of those entries.
        /// </summary>
        public event ConnectionDefinitionSaveCompletedEventHandler ConnectionDefinitionSaveCompleted;
        
        public event ConnectionDefinitionDeleteCompletedEventHandler ConnectionDefinitionDeleteCompleted;
        
        public event ConnectionDefinitionCommissionSaveCompletedEventHandler ConnectionDefinitionCommissionSaveCompleted;

        public event ListConnectionDefinitionComponentForComponentIDCompletedEventHandler ListConnectionDefinitionComponentForComponentIDCompleted;
        
        public event ConnectionDefinitionComponetListCompletedEventHandler ConnectionDefinitionComponetListCompleted;
        
        public event ConnectionDefinitionComponetProductClassListCompletedEventHandler ConnectionDefinitionComponetProductClassListCompleted;
        
        public event ConnectionDefinitionComponentCommissionListCompletedEventHandler ConnectionDefinitionComponentCommissionListCompleted;
        
        public event ConnectionDefinitionComponentCommissionSaveCompletedEventHandler ConnectionDefinitionComponentCommissionSaveCompleted;
        
        public event ConnectionDefinitionComponentListWithLookupCompletedEventHandler ConnectionDefinitionComponentListWithLookupCompleted;
        
        /// <summary>
        /// Each event has its own delegate type, so a delegate instance built for one handler type
        /// cannot be added here. A method group can be added wherever its signature fits.
        /// </summary>
        public event ConnectiondefinitionComponentAndLinkTablesSaveCompletedEventHandler ConnectiondefinitionComponentAndLinkTablesSaveCompleted;
        
        public event ConnectiondefinitionComponentSaveCompletedEventHandler ConnectiondefinitionComponentSaveCompleted;
        
        public event ConnectionDefinitionComponentDeleteCompletedEventHandler ConnectionDefinitionComponentDeleteCompleted;

        public event ConnectionDefinitionServiceProviderListCompletedEventHandler ConnectionDefinitionServiceProviderListCompleted;
        
        public event ConnectionDefinitionServiceProviderListWithLookUpDataCompletedEventHandler ConnectionDefinitionServiceProviderListWithLookUpDataCompleted;
        
        public event ConnectionDefinitionServiceProviderSaveCompletedEventHandler ConnectionDefinitionServiceProviderSaveCompleted;
    }
}
