#pragma warning disable 1591

namespace Calritro.View.Common.ws {
    public partial class wsMain : System.Web.Services.Protocols.SoapHttpClientProtocol {
        
        /// <summary>
        /// Holds the current invocation list for the event below; it is null until the first
        /// handler is added and becomes null again once the last one is removed, so any code
        /// invoking it must check for null first.
        /// </summary>
        private ConnectionKeyIndicatorsForAccountManagementListCompletedEventHandler ConnectionKeyIndicatorsForAccountManagementListCompletedEvent;
        
        /// <summary>
        /// Outside callers can only reach this list through the event's add and remove accessors;
        /// the field itself stays private to wsMain.
        /// </summary>
        private ConnectionKeyIndicatorsForEmployeeListCompletedEventHandler ConnectionKeyIndicatorsForEmployeeListCompletedEvent;
        
        private ConnectionKeyIndicatorsBestSitesCompletedEventHandler ConnectionKeyIndicatorsBestSitesCompletedEvent;
        
        private ConnectionKeyIndicatorsBestAccountManagementCompletedEventHandler ConnectionKeyIndicatorsBestAccountManagementCompletedEvent;
        
        private AccountManagementListCompletedEventHandler AccountManagementListCompletedEvent;
        
        private ConnectionKeyIndicatorsBestEmployeesCompletedEventHandler ConnectionKeyIndicatorsBestEmployeesCompletedEvent;
        
        private EmployeeImageListCompletedEventHandler EmployeeImageListCompletedEvent;
        
        private EmployeeTargetListCompletedEventHandler EmployeeTargetListCompletedEvent;
        
        private EmployeeTargetSaveCompletedEventHandler EmployeeTargetSaveCompletedEvent;
        
        private EmployeeTargetListWithNamesCompletedEventHandler EmployeeTargetListWithNamesCompletedEvent;
        
        private DepartmentFunctionsSaveCompletedEventHandler DepartmentFunctionsSaveCompletedEvent;
        
        private DepartmentFunctionsDeleteCompletedEventHandler DepartmentFunctionsDeleteCompletedEvent;
        
        private SecurityGroupListCompletedEventHandler SecurityGroupListCompletedEvent;
        
        /// <summary>
        /// This secure variant has its own field, separate from SecurityGroupListCompletedEvent, so
        /// subscribing to one of the two events never delivers the other's notifications.
        /// </summary>
        private SecurityGroupList_SecureCompletedEventHandler SecurityGroupList_SecureCompletedEvent;
        
        private SecurityFunctionListCompletedEventHandler SecurityFunctionListCompletedEvent;
        
        private SecurityGroupSaveCompletedEventHandler SecurityGroupSaveCompletedEvent;
        
        private SecurityGroupSave_SecureCompletedEventHandler SecurityGroupSave_SecureCompletedEvent;
        
        private SecurityGroupRightsListCompletedEventHandler SecurityGroupRightsListCompletedEvent;
        
        private SecurityGroupRightsList_SecureCompletedEventHandler SecurityGroupRightsList_SecureCompletedEvent;
        
        private SecurityFunctionCategoryListCompletedEventHandler SecurityFunctionCategoryListCompletedEvent;
        
        private SecurityFunctionCategoryList_SecureCompletedEventHandler SecurityFunctionCategoryList_SecureCompletedEvent;
        
        private SecurityGroupRightsSaveCompletedEventHandler SecurityGroupRightsSaveCompletedEvent;
        
        private SearchUserGroupsCompletedEventHandler SearchUserGroupsCompletedEvent;
        
        private SecurityGroupRightsSave_SecureCompletedEventHandler SecurityGroupRightsSave_SecureCompletedEvent;

        /// <remarks/>
        public event ConnectionKeyIndicatorsForAccountManagementListCompletedEventHandler ConnectionKeyIndicatorsForAccountManagementListCompleted {
            // When the field is still null, Delegate.Combine(null, value) returns value itself, so
            // the first subscriber becomes the whole list; for example, adding handler A to an
            // empty event leaves the field holding just A.
            add {
                this.ConnectionKeyIndicatorsForAccountManagementListCompletedEvent = ((ConnectionKeyIndicatorsForAccountManagementListCompletedEventHandler)(System.Delegate.Combine(this.ConnectionKeyIndicatorsForAccountManagementListCompletedEvent, value)));
            }
            // Removing a handler that was never added is not an error: Delegate.Remove returns the
            // list unchanged and the field keeps its old value.
            remove {
                this.ConnectionKeyIndicatorsForAccountManagementListCompletedEvent = ((ConnectionKeyIndicatorsForAccountManagementListCompletedEventHandler)(System.Delegate.Remove(this.ConnectionKeyIndicatorsForAccountManagementListCompletedEvent, value)));
            }
        }
        
        /// <remarks/>
        public event ConnectionKeyIndicatorsForEmployeeListCompletedEventHandler ConnectionKeyIndicatorsForEmployeeListCompleted {
            add {
                // The cast is needed because Delegate.Combine is declared to return
                // System.Delegate; the typed value parameter guarantees both operands share one
                // delegate type, so the cast cannot fail here.
                this.ConnectionKeyIndicatorsForEmployeeListCompletedEvent = ((ConnectionKeyIndicatorsForEmployeeListCompletedEventHandler)(System.Delegate.Combine(this.ConnectionKeyIndicatorsForEmployeeListCompletedEvent, value)));
            }
            remove {
                // Removing the only remaining handler makes Delegate.Remove return null, which
                // puts the field back into its empty, unsubscribed state.
                this.ConnectionKeyIndicatorsForEmployeeListCompletedEvent = ((ConnectionKeyIndicatorsForEmployeeListCompletedEventHandler)(System.Delegate.Remove(this.ConnectionKeyIndicatorsForEmployeeListCompletedEvent, value)));
            }
        }

        /// <remarks/>
        public event ConnectionKeyIndicatorsBestSitesCompletedEventHandler ConnectionKeyIndicatorsBestSitesCompleted {
            add {
                // Duplicates are kept: adding the same handler twice yields a list of two entries,
                // and that handler then runs twice for each invocation.
                this.ConnectionKeyIndicatorsBestSitesCompletedEvent = ((ConnectionKeyIndicatorsBestSitesCompletedEventHandler)(System.Delegate.Combine(this.ConnectionKeyIndicatorsBestSitesCompletedEvent, value)));
            }
            remove {
                // With duplicates present, Delegate.Remove takes out only the last matching entry;
                // after adding A, B, A, a single removal of A leaves A, B.
                this.ConnectionKeyIndicatorsBestSitesCompletedEvent = ((ConnectionKeyIndicatorsBestSitesCompletedEventHandler)(System.Delegate.Remove(this.ConnectionKeyIndicatorsBestSitesCompletedEvent, value)));
            }
        }

        /// <remarks/>
        public event ConnectionKeyIndicatorsBestAccountManagementCompletedEventHandler ConnectionKeyIndicatorsBestAccountManagementCompleted {
            add {
                // Passing a null handler is harmless, because Delegate.Combine(list, null) returns
                // the existing list unchanged.
                this.ConnectionKeyIndicatorsBestAccountManagementCompletedEvent = ((ConnectionKeyIndicatorsBestAccountManagementCompletedEventHandler)(System.Delegate.Combine(this.ConnectionKeyIndicatorsBestAccountManagementCompletedEvent, value)));
            }
            remove {
                // A null value likewise leaves the field untouched, because Delegate.Remove(list,
                // null) returns the list it was given.
                this.ConnectionKeyIndicatorsBestAccountManagementCompletedEvent = ((ConnectionKeyIndicatorsBestAccountManagementCompletedEventHandler)(System.Delegate.Remove(this.ConnectionKeyIndicatorsBestAccountManagementCompletedEvent, value)));
            }
        }

        /// <remarks/>
        public event AccountManagementListCompletedEventHandler AccountManagementListCompleted {
            add {
                // Delegates are immutable, so Combine builds a new list and the assignment
                // replaces the field; any copy of the field taken earlier still refers to the old
                // list without the new handler.
                this.AccountManagementListCompletedEvent = ((AccountManagementListCompletedEventHandler)(System.Delegate.Combine(this.AccountManagementListCompletedEvent, value)));
            }
            remove {
                // A caller that copied the field before this removal keeps the removed handler in
                // its copy and will still call it from that copy.
                this.AccountManagementListCompletedEvent = ((AccountManagementListCompletedEventHandler)(System.Delegate.Remove(this.AccountManagementListCompletedEvent, value)));
            }
        }

        /// <remarks/>
        public event ConnectionKeyIndicatorsBestEmployeesCompletedEventHandler ConnectionKeyIndicatorsBestEmployeesCompleted {
            add {
                // Invocation runs handlers in the order they were combined, so earlier subscribers
                // to this event run before later ones.
                this.ConnectionKeyIndicatorsBestEmployeesCompletedEvent = ((ConnectionKeyIndicatorsBestEmployeesCompletedEventHandler)(System.Delegate.Combine(this.ConnectionKeyIndicatorsBestEmployeesCompletedEvent, value)));
            }
            remove {
                // Matching is by delegate equality, meaning the same method on the same target
                // object, so a freshly created delegate for obj.M removes one that was added
                // earlier for obj.M.
                this.ConnectionKeyIndicatorsBestEmployeesCompletedEvent = ((ConnectionKeyIndicatorsBestEmployeesCompletedEventHandler)(System.Delegate.Remove(this.ConnectionKeyIndicatorsBestEmployeesCompletedEvent, value)));
            }
        }

        /// <remarks/>
        public event EmployeeImageListCompletedEventHandler EmployeeImageListCompleted {
            add {
                // Because this event declares its own accessors, even code inside wsMain can only
                // use += and -= on the event name; reading or invoking the list has to go through
                // EmployeeImageListCompletedEvent.
                this.EmployeeImageListCompletedEvent = ((EmployeeImageListCompletedEventHandler)(System.Delegate.Combine(this.EmployeeImageListCompletedEvent, value)));
            }
            remove {
                // A -= on EmployeeImageListCompleted anywhere, inside or outside the class, ends
                // up in this accessor.
                this.EmployeeImageListCompletedEvent = ((EmployeeImageListCompletedEventHandler)(System.Delegate.Remove(this.EmployeeImageListCompletedEvent, value)));
            }
        }
        
        /// <remarks/>
        public event EmployeeTargetListCompletedEventHandler EmployeeTargetListCompleted {
            add {
                // If value is itself a multicast delegate, Combine appends its whole invocation
                // list after the existing entries; adding the pair B, C to A gives A, B, C.
                this.EmployeeTargetListCompletedEvent = ((EmployeeTargetListCompletedEventHandler)(System.Delegate.Combine(this.EmployeeTargetListCompletedEvent, value)));
            }
            remove {
                // A multicast value is removed only when its entries appear as one contiguous run
                // in the current list; removing the pair B, C from A, B, C leaves A, while
                // removing A, C from the same list changes nothing.
                this.EmployeeTargetListCompletedEvent = ((EmployeeTargetListCompletedEventHandler)(System.Delegate.Remove(this.EmployeeTargetListCompletedEvent, value)));
            }
        }
        
        /// <remarks/>
        public event EmployeeTargetSaveCompletedEventHandler EmployeeTargetSaveCompleted {
            add {
                // The new list is written straight back to the field, with no other registry or
                // list consulted or updated.
                this.EmployeeTargetSaveCompletedEvent = ((EmployeeTargetSaveCompletedEventHandler)(System.Delegate.Combine(this.EmployeeTargetSaveCompletedEvent, value)));
            }
            remove {
                // After this assignment the field holds the shortened list, or null when no
                // handlers are left.
                this.EmployeeTargetSaveCompletedEvent = ((EmployeeTargetSaveCompletedEventHandler)(System.Delegate.Remove(this.EmployeeTargetSaveCompletedEvent, value)));
            }
        }
        
        /// <remarks/>
        public event EmployeeTargetListWithNamesCompletedEventHandler EmployeeTargetListWithNamesCompleted {
            add {
                // Subscribing here does not touch EmployeeTargetListCompletedEvent, even though
                // the two notifications share a name prefix; each keeps its own list.
                this.EmployeeTargetListWithNamesCompletedEvent = ((EmployeeTargetListWithNamesCompletedEventHandler)(System.Delegate.Combine(this.EmployeeTargetListWithNamesCompletedEvent, value)));
            }
            remove {
                this.EmployeeTargetListWithNamesCompletedEvent = ((EmployeeTargetListWithNamesCompletedEventHandler)(System.Delegate.Remove(this.EmployeeTargetListWithNamesCompletedEvent, value)));
            }
        }

        /// <remarks/>
        public event DepartmentFunctionsSaveCompletedEventHandler DepartmentFunctionsSaveCompleted {
            add {
                // Save and delete notifications for department functions are held in separate
                // fields, so a handler must be added to each event it should hear from.
                this.DepartmentFunctionsSaveCompletedEvent = ((DepartmentFunctionsSaveCompletedEventHandler)(System.Delegate.Combine(this.DepartmentFunctionsSaveCompletedEvent, value)));
            }
            remove {
                this.DepartmentFunctionsSaveCompletedEvent = ((DepartmentFunctionsSaveCompletedEventHandler)(System.Delegate.Remove(this.DepartmentFunctionsSaveCompletedEvent, value)));
            }
        }

        /// <remarks/>
        public event DepartmentFunctionsDeleteCompletedEventHandler DepartmentFunctionsDeleteCompleted {
            add {
                // As with the other events, adding here follows a read, combine and write sequence
                // on the field and leaves the other lists alone.
                this.DepartmentFunctionsDeleteCompletedEvent = ((DepartmentFunctionsDeleteCompletedEventHandler)(System.Delegate.Combine(this.DepartmentFunctionsDeleteCompletedEvent, value)));
            }
            remove {
                this.DepartmentFunctionsDeleteCompletedEvent = ((DepartmentFunctionsDeleteCompletedEventHandler)(System.Delegate.Remove(this.DepartmentFunctionsDeleteCompletedEvent, value)));
            }
        }
        
        /// <remarks/>
        public event SecurityGroupListCompletedEventHandler SecurityGroupListCompleted {
            add {
                // The plain SecurityGroupListCompleted list fills independently of its _Secure
                // twin declared below.
                this.SecurityGroupListCompletedEvent = ((SecurityGroupListCompletedEventHandler)(System.Delegate.Combine(this.SecurityGroupListCompletedEvent, value)));
            }
            remove {
                this.SecurityGroupListCompletedEvent = ((SecurityGroupListCompletedEventHandler)(System.Delegate.Remove(this.SecurityGroupListCompletedEvent, value)));
            }
        }
        
        /// <remarks/>
        public event SecurityGroupList_SecureCompletedEventHandler SecurityGroupList_SecureCompleted {
            add {
                // Only handlers added through this accessor end up in
                // SecurityGroupList_SecureCompletedEvent.
                this.SecurityGroupList_SecureCompletedEvent = ((SecurityGroupList_SecureCompletedEventHandler)(System.Delegate.Combine(this.SecurityGroupList_SecureCompletedEvent, value)));
            }
            remove {
                this.SecurityGroupList_SecureCompletedEvent = ((SecurityGroupList_SecureCompletedEventHandler)(System.Delegate.Remove(this.SecurityGroupList_SecureCompletedEvent, value)));
            }
        }
        
        /// <remarks/>
        public event SecurityFunctionListCompletedEventHandler SecurityFunctionListCompleted {
            add {
                // The first handler added becomes the whole list, exactly as it does for every
                // other event declared here.
                this.SecurityFunctionListCompletedEvent = ((SecurityFunctionListCompletedEventHandler)(System.Delegate.Combine(this.SecurityFunctionListCompletedEvent, value)));
            }
            remove {
                this.SecurityFunctionListCompletedEvent = ((SecurityFunctionListCompletedEventHandler)(System.Delegate.Remove(this.SecurityFunctionListCompletedEvent, value)));
            }
        }
        
        /// <remarks/>
        public event SecurityGroupSaveCompletedEventHandler SecurityGroupSaveCompleted {
            add {
                // SecurityGroupSaveCompleted and SecurityGroupSave_SecureCompleted are separate
                // events, so code listening for both saves must subscribe twice.
                this.SecurityGroupSaveCompletedEvent = ((SecurityGroupSaveCompletedEventHandler)(System.Delegate.Combine(this.SecurityGroupSaveCompletedEvent, value)));
            }
            remove {
                this.SecurityGroupSaveCompletedEvent = ((SecurityGroupSaveCompletedEventHandler)(System.Delegate.Remove(this.SecurityGroupSaveCompletedEvent, value)));
            }
        }
        
        /// <remarks/>
        public event SecurityGroupSave_SecureCompletedEventHandler SecurityGroupSave_SecureCompleted {
            add {
                // The cast back to SecurityGroupSave_SecureCompletedEventHandler restores the
                // specific handler type after Combine.
                this.SecurityGroupSave_SecureCompletedEvent = ((SecurityGroupSave_SecureCompletedEventHandler)(System.Delegate.Combine(this.SecurityGroupSave_SecureCompletedEvent, value)));
            }
            remove {
                this.SecurityGroupSave_SecureCompletedEvent = ((SecurityGroupSave_SecureCompletedEventHandler)(System.Delegate.Remove(this.SecurityGroupSave_SecureCompletedEvent, value)));
            }
        }
        
        /// <remarks/>
        public event SecurityGroupRightsListCompletedEventHandler SecurityGroupRightsListCompleted {
            add {
                // The rights-list handlers are stored here and kept apart from the group-list and
                // function-list handlers.
                this.SecurityGroupRightsListCompletedEvent = ((SecurityGroupRightsListCompletedEventHandler)(System.Delegate.Combine(this.SecurityGroupRightsListCompletedEvent, value)));
            }
            remove {
                this.SecurityGroupRightsListCompletedEvent = ((SecurityGroupRightsListCompletedEventHandler)(System.Delegate.Remove(this.SecurityGroupRightsListCompletedEvent, value)));
            }
        }
        
        /// <remarks/>
        public event SecurityGroupRightsList_SecureCompletedEventHandler SecurityGroupRightsList_SecureCompleted {
            add {
                // Adding the same handler to both the rights-list event and its _Secure twin puts
                // one entry into each field.
                this.SecurityGroupRightsList_SecureCompletedEvent = ((SecurityGroupRightsList_SecureCompletedEventHandler)(System.Delegate.Combine(this.SecurityGroupRightsList_SecureCompletedEvent, value)));
            }
            remove {
                this.SecurityGroupRightsList_SecureCompletedEvent = ((SecurityGroupRightsList_SecureCompletedEventHandler)(System.Delegate.Remove(this.SecurityGroupRightsList_SecureCompletedEvent, value)));
            }
        }
        
        /// <remarks/>
        public event SecurityFunctionCategoryListCompletedEventHandler SecurityFunctionCategoryListCompleted {
            add {
                // The category-list handlers are stored separately from the plain function-list
                // handlers in SecurityFunctionListCompletedEvent.
                this.SecurityFunctionCategoryListCompletedEvent = ((SecurityFunctionCategoryListCompletedEventHandler)(System.Delegate.Combine(this.SecurityFunctionCategoryListCompletedEvent, value)));
            }
            remove {
                this.SecurityFunctionCategoryListCompletedEvent = ((SecurityFunctionCategoryListCompletedEventHandler)(System.Delegate.Remove(this.SecurityFunctionCategoryListCompletedEvent, value)));
            }
        }
        
        /// <remarks/>
        public event SecurityFunctionCategoryList_SecureCompletedEventHandler SecurityFunctionCategoryList_SecureCompleted {
            add {
                // Duplicate subscriptions to this _Secure category event pile up in the same way
                // as they do for every other event in the class.
                this.SecurityFunctionCategoryList_SecureCompletedEvent = ((SecurityFunctionCategoryList_SecureCompletedEventHandler)(System.Delegate.Combine(this.SecurityFunctionCategoryList_SecureCompletedEvent, value)));
            }
            remove {
                this.SecurityFunctionCategoryList_SecureCompletedEvent = ((SecurityFunctionCategoryList_SecureCompletedEventHandler)(System.Delegate.Remove(this.SecurityFunctionCategoryList_SecureCompletedEvent, value)));
            }
        }
        
        /// <remarks/>
        public event SecurityGroupRightsSaveCompletedEventHandler SecurityGroupRightsSaveCompleted {
            add {
                // The rights-save handlers are kept apart from the rights-list handlers, even
                // though both events refer to group rights.
                this.SecurityGroupRightsSaveCompletedEvent = ((SecurityGroupRightsSaveCompletedEventHandler)(System.Delegate.Combine(this.SecurityGroupRightsSaveCompletedEvent, value)));
            }
            remove {
                this.SecurityGroupRightsSaveCompletedEvent = ((SecurityGroupRightsSaveCompletedEventHandler)(System.Delegate.Remove(this.SecurityGroupRightsSaveCompletedEvent, value)));
            }
        }
        
        /// <remarks/>
        public event SearchUserGroupsCompletedEventHandler SearchUserGroupsCompleted {
            add {
                // Handlers for SearchUserGroupsCompleted are stored in their own field, apart from
                // the security group list events.
                this.SearchUserGroupsCompletedEvent = ((SearchUserGroupsCompletedEventHandler)(System.Delegate.Combine(this.SearchUserGroupsCompletedEvent, value)));
            }
            remove {
                this.SearchUserGroupsCompletedEvent = ((SearchUserGroupsCompletedEventHandler)(System.Delegate.Remove(this.SearchUserGroupsCompletedEvent, value)));
            }
        }
        
        /// <remarks/>
        public event SecurityGroupRightsSave_SecureCompletedEventHandler SecurityGroupRightsSave_SecureCompleted {
            add {
                // The last of the _Secure pairs works the same way: its list is kept apart from
                // SecurityGroupRightsSaveCompletedEvent.
                this.SecurityGroupRightsSave_SecureCompletedEvent = ((SecurityGroupRightsSave_SecureCompletedEventHandler)(System.Delegate.Combine(this.SecurityGroupRightsSave_SecureCompletedEvent, value)));
            }
            remove {
                // Removing a handler here leaves SecurityGroupRightsSaveCompletedEvent unchanged,
                // even if that same handler is also subscribed there.
                this.SecurityGroupRightsSave_SecureCompletedEvent = ((SecurityGroupRightsSave_SecureCompletedEventHandler)(System.Delegate.Remove(this.SecurityGroupRightsSave_SecureCompletedEvent, value)));
            }
        }
    }
}

#pragma warning restore 1591
