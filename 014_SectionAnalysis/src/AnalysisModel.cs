/*
 * Groups the inputs of one section analysis and copies them by calling Clone on each parameter
 * object and on every Material and Polygon, so the copy gets new lists instead of sharing the
 * original ones.
 */
using System;
using System.Collections.Generic;
using Geometry;
using Parameters;

namespace SectionAnalysis
{
    [Serializable]
    public class AnalysisModel : ICloneable
    {
        public CalculationParameters CalculationParams;
        public List<Material> Materials;
        public List<Polygon> Polygons;
        public AnalysisParameters AnalysisParams;
        public Loadcase Load_Case;
        public ReinforcedConcreteRegulation RCRegulation;

        public object Clone()
        {
            AnalysisModel analysisModel = new AnalysisModel();
            analysisModel.CalculationParams = this.CalculationParams.Clone();
            analysisModel.Materials = new List<Material>();
            foreach (Material material in this.Materials) analysisModel.Materials.Add(material.Clone());
            analysisModel.Polygons = new List<Polygon>();
            foreach (Polygon polygon in this.Polygons) analysisModel.Polygons.Add(polygon.Clone());
            analysisModel.AnalysisParams = this.AnalysisParams.Clone();
            // Only Load_Case may be null here; every other member is dereferenced unconditionally,
            // so Clone requires all of them to be set.
            if (Load_Case != null)
                analysisModel.Load_Case = this.Load_Case.Clone();
            analysisModel.RCRegulation = this.RCRegulation.Clone();

            return analysisModel;
        }
    }
}
