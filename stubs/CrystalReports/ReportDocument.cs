// Stand-in for the Crystal Reports engine (CrystalDecisions.CrystalReports.Engine, .ReportSource,
// .Shared), which no package registry serves: only the types and members 005_ReportCreator calls.
// A ReportDocument keeps the path it was loaded from (no report layout file is read) and the data
// tables bound to it, in the order they were first named; CrystalReportViewer shows them.
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;

namespace CrystalDecisions.CrystalReports.Engine
{
    public class ReportDocument : Component
    {
        public string FileName { get; private set; }
        public Database Database { get; } = new Database();
        public ReportDefinition ReportDefinition { get; } = new ReportDefinition();

        public void Load(string fileName)
        {
            FileName = fileName;
        }
    }

    public class ReportClass : ReportDocument
    {
        public virtual string ResourceName { get; set; }
        public virtual bool NewGenerator { get; set; }
        public virtual string FullResourceName { get; set; }
    }

    public class Database
    {
        public Tables Tables { get; } = new Tables();
    }

    public class Tables : IEnumerable<Table>
    {
        private readonly List<Table> tables = new List<Table>();

        // A table is made the first time its name is asked for.
        public Table this[string name]
        {
            get
            {
                Table table = tables.Find(t => t.Name == name);
                if (table == null)
                {
                    table = new Table(name);
                    tables.Add(table);
                }
                return table;
            }
        }

        public IEnumerator<Table> GetEnumerator() => tables.GetEnumerator();
        IEnumerator IEnumerable.GetEnumerator() => tables.GetEnumerator();
    }

    public class Table
    {
        internal Table(string name)
        {
            Name = name;
        }

        public string Name { get; }
        public object DataSource { get; private set; }

        public void SetDataSource(object val)
        {
            DataSource = val;
        }
    }

    // No layout file is read, so a report has no sections.
    public class ReportDefinition
    {
        public Sections Sections { get; } = new Sections();
    }

    public class Sections
    {
        private readonly List<Section> sections = new List<Section>();
        public Section this[int index] => sections[index];
    }

    public class Section
    {
    }
}

namespace CrystalDecisions.ReportSource
{
    using CrystalDecisions.CrystalReports.Engine;
    using CrystalDecisions.Shared;

    public interface ICachedReport
    {
        bool IsCacheable { get; set; }
        bool ShareDBLogonInfo { get; set; }
        TimeSpan CacheTimeOut { get; set; }
        ReportDocument CreateReport();
        string GetCustomizedCacheKey(RequestContext request);
    }

    public static class CachedReportConstants
    {
        public static readonly TimeSpan DEFAULT_TIMEOUT = TimeSpan.FromHours(1);
    }
}

namespace CrystalDecisions.Shared
{
    public class ExportOptions
    {
    }

    public class RequestContext
    {
    }
}
