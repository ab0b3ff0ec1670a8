/*
 * Declares fixed branding strings and the enums used for request kinds, operation outcomes, field
 * data types and record types, each member carrying an explicit numeric value.
 */
using Newtonsoft.Json;
using System;
using System.Reflection;

public static class DTVersionInfo
{
    public const string AssemblyCompany = "Contoso, Inc.";
    public const string AssemblyProduct = "DemandTools for Dynamics";
    public const string AssemblyCopyright = "Copyright © 2019 Contoso. All Rights Reserved";
    public const string AssemblyTrademark = "Contoso, Inc.";
}

namespace WebApi.Helpers
{
    /// <summary>
    /// WebApiRequestCollection.GetRequestBody picks the HTTP verb from this: Create is sent as POST
    /// to the entity set, Delete as DELETE, and any other value as PATCH on the record.
    /// </summary>
    public enum RequestType
    {
        Create = 1,
        Update = 2,
        Delete = 3
    }

    public enum OperationStaus
    {
        Success = 1,
        Faulted = 2
    }

    public enum XrmDataType
    {
        Text = 1,
        WholeNumber = 2,
        Decimal = 3,
        EntityReference = 4,
        Currency = 5,
        Float = 6,
        Optionset = 7,
        MultiselectOptionset = 8,
        DateTime = 9,
        Boolean = 10,
        Customer = 11
    }

    public enum MergeEntityType
    {
        account = 1,
        contact = 2,
        lead = 4,
        incident = 112
    }

    public enum CustomerType
    {
        account = 1,
        contact = 2,
    }
}
